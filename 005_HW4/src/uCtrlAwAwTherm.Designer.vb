<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uCtrlAwAwTherm
    Inherits System.Windows.Forms.UserControl

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btStop = New System.Windows.Forms.Button()
        Me.btStart = New System.Windows.Forms.Button()
        Me.btAddPoint = New System.Windows.Forms.Button()
        Me.dgvProc = New System.Windows.Forms.DataGridView()
        Me.IndexDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StatusImageDataGridViewImageColumn = New System.Windows.Forms.DataGridViewImageColumn()
        Me.TempSetpointDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HumiTrendImageDataGridViewImageColumn = New System.Windows.Forms.DataGridViewImageColumn()
        Me.HumiDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TempTrendImageDataGridViewImageColumn = New System.Windows.Forms.DataGridViewImageColumn()
        Me.TempDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DurationDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AWResultDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AWThermPointViewModelBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.btEditPoint = New System.Windows.Forms.Button()
        Me.btDelPoint = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblPtNr = New System.Windows.Forms.Label()
        Me.lblPtGuardTime = New System.Windows.Forms.Label()
        Me.lblPtMode = New System.Windows.Forms.Label()
        Me.lblPtHumiStab = New System.Windows.Forms.Label()
        Me.lblPtTempStab = New System.Windows.Forms.Label()
        Me.lblPtStart = New System.Windows.Forms.Label()
        Me.lblPtEndTime = New System.Windows.Forms.Label()
        Me.lblPtStartTitle = New System.Windows.Forms.Label()
        Me.lblPtTempStabTitle = New System.Windows.Forms.Label()
        Me.lblPtHumiStabTitle = New System.Windows.Forms.Label()
        Me.lblPtModeTitle = New System.Windows.Forms.Label()
        Me.lblPtGuardTimeTitle = New System.Windows.Forms.Label()
        Me.lblPtEnd = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tlpReport = New System.Windows.Forms.TableLayoutPanel()
        Me.tbBatch = New System.Windows.Forms.TextBox()
        Me.tbProd = New System.Windows.Forms.TextBox()
        Me.tbComments = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btSelAutoSavePath = New System.Windows.Forms.Button()
        Me.tbAutoSavePath = New System.Windows.Forms.TextBox()
        Me.cbEnableAutoReport = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tbMailAddresses = New System.Windows.Forms.TextBox()
        Me.cbSendMail = New System.Windows.Forms.CheckBox()
        Me.btCreateReport = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn3 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.dgvProc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AWThermPointViewModelBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tlpReport.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel2)
        Me.SplitContainer1.Panel1MinSize = 280
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Size = New System.Drawing.Size(847, 797)
        Me.SplitContainer1.SplitterDistance = 355
        Me.SplitContainer1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(847, 355)
        Me.Panel2.TabIndex = 3
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.btStop, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.btStart, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.btAddPoint, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.dgvProc, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btEditPoint, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.btDelPoint, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 2, 4)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 6
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(843, 351)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'btStop
        '
        Me.btStop.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btStop.AutoSize = True
        Me.btStop.Location = New System.Drawing.Point(352, 321)
        Me.btStop.MinimumSize = New System.Drawing.Size(87, 27)
        Me.btStop.Name = "btStop"
        Me.btStop.Size = New System.Drawing.Size(87, 27)
        Me.btStop.TabIndex = 1
        Me.btStop.Tag = "21"
        Me.btStop.Text = "$Cancel"
        Me.btStop.UseVisualStyleBackColor = True
        '
        'btStart
        '
        Me.btStart.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btStart.AutoSize = True
        Me.btStart.Location = New System.Drawing.Point(88, 321)
        Me.btStart.MinimumSize = New System.Drawing.Size(87, 27)
        Me.btStart.Name = "btStart"
        Me.btStart.Size = New System.Drawing.Size(87, 27)
        Me.btStart.TabIndex = 0
        Me.btStart.Tag = "20"
        Me.btStart.Text = "$Start"
        Me.btStart.UseVisualStyleBackColor = True
        '
        'btAddPoint
        '
        Me.btAddPoint.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btAddPoint.AutoSize = True
        Me.btAddPoint.Location = New System.Drawing.Point(531, 3)
        Me.btAddPoint.Name = "btAddPoint"
        Me.btAddPoint.Size = New System.Drawing.Size(100, 27)
        Me.btAddPoint.TabIndex = 0
        Me.btAddPoint.Tag = "10"
        Me.btAddPoint.Text = "$Add"
        Me.btAddPoint.UseVisualStyleBackColor = True
        '
        'dgvProc
        '
        Me.dgvProc.AllowUserToAddRows = False
        Me.dgvProc.AllowUserToDeleteRows = False
        Me.dgvProc.AllowUserToResizeRows = False
        Me.dgvProc.AutoGenerateColumns = False
        Me.dgvProc.BackgroundColor = System.Drawing.Color.White
        Me.dgvProc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProc.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IndexDataGridViewTextBoxColumn, Me.StatusImageDataGridViewImageColumn, Me.TempSetpointDataGridViewTextBoxColumn, Me.HumiTrendImageDataGridViewImageColumn, Me.HumiDataGridViewTextBoxColumn, Me.TempTrendImageDataGridViewImageColumn, Me.TempDataGridViewTextBoxColumn, Me.DurationDataGridViewTextBoxColumn, Me.AWResultDataGridViewTextBoxColumn})
        Me.TableLayoutPanel2.SetColumnSpan(Me.dgvProc, 2)
        Me.dgvProc.DataSource = Me.AWThermPointViewModelBindingSource
        Me.dgvProc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvProc.Location = New System.Drawing.Point(3, 3)
        Me.dgvProc.MultiSelect = False
        Me.dgvProc.Name = "dgvProc"
        Me.dgvProc.ReadOnly = True
        Me.dgvProc.RowHeadersVisible = False
        Me.TableLayoutPanel2.SetRowSpan(Me.dgvProc, 5)
        Me.dgvProc.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvProc.Size = New System.Drawing.Size(522, 312)
        Me.dgvProc.TabIndex = 1
        '
        'IndexDataGridViewTextBoxColumn
        '
        Me.IndexDataGridViewTextBoxColumn.DataPropertyName = "Index"
        Me.IndexDataGridViewTextBoxColumn.HeaderText = "#"
        Me.IndexDataGridViewTextBoxColumn.MinimumWidth = 32
        Me.IndexDataGridViewTextBoxColumn.Name = "IndexDataGridViewTextBoxColumn"
        Me.IndexDataGridViewTextBoxColumn.ReadOnly = True
        Me.IndexDataGridViewTextBoxColumn.Width = 32
        '
        'StatusImageDataGridViewImageColumn
        '
        Me.StatusImageDataGridViewImageColumn.DataPropertyName = "StatusImage"
        Me.StatusImageDataGridViewImageColumn.HeaderText = ""
        Me.StatusImageDataGridViewImageColumn.MinimumWidth = 24
        Me.StatusImageDataGridViewImageColumn.Name = "StatusImageDataGridViewImageColumn"
        Me.StatusImageDataGridViewImageColumn.ReadOnly = True
        Me.StatusImageDataGridViewImageColumn.Width = 24
        '
        'TempSetpointDataGridViewTextBoxColumn
        '
        Me.TempSetpointDataGridViewTextBoxColumn.DataPropertyName = "TempSetpointString"
        Me.TempSetpointDataGridViewTextBoxColumn.HeaderText = "TempSetpoint"
        Me.TempSetpointDataGridViewTextBoxColumn.MinimumWidth = 110
        Me.TempSetpointDataGridViewTextBoxColumn.Name = "TempSetpointDataGridViewTextBoxColumn"
        Me.TempSetpointDataGridViewTextBoxColumn.ReadOnly = True
        Me.TempSetpointDataGridViewTextBoxColumn.Width = 110
        '
        'HumiTrendImageDataGridViewImageColumn
        '
        Me.HumiTrendImageDataGridViewImageColumn.DataPropertyName = "HumiTrendImage"
        Me.HumiTrendImageDataGridViewImageColumn.HeaderText = "H"
        Me.HumiTrendImageDataGridViewImageColumn.MinimumWidth = 24
        Me.HumiTrendImageDataGridViewImageColumn.Name = "HumiTrendImageDataGridViewImageColumn"
        Me.HumiTrendImageDataGridViewImageColumn.ReadOnly = True
        Me.HumiTrendImageDataGridViewImageColumn.Width = 24
        '
        'HumiDataGridViewTextBoxColumn
        '
        Me.HumiDataGridViewTextBoxColumn.DataPropertyName = "HumiString"
        Me.HumiDataGridViewTextBoxColumn.HeaderText = "Humi"
        Me.HumiDataGridViewTextBoxColumn.MinimumWidth = 110
        Me.HumiDataGridViewTextBoxColumn.Name = "HumiDataGridViewTextBoxColumn"
        Me.HumiDataGridViewTextBoxColumn.ReadOnly = True
        Me.HumiDataGridViewTextBoxColumn.Width = 110
        '
        'TempTrendImageDataGridViewImageColumn
        '
        Me.TempTrendImageDataGridViewImageColumn.DataPropertyName = "TempTrendImage"
        Me.TempTrendImageDataGridViewImageColumn.HeaderText = "T"
        Me.TempTrendImageDataGridViewImageColumn.MinimumWidth = 24
        Me.TempTrendImageDataGridViewImageColumn.Name = "TempTrendImageDataGridViewImageColumn"
        Me.TempTrendImageDataGridViewImageColumn.ReadOnly = True
        Me.TempTrendImageDataGridViewImageColumn.Width = 24
        '
        'TempDataGridViewTextBoxColumn
        '
        Me.TempDataGridViewTextBoxColumn.DataPropertyName = "TempString"
        Me.TempDataGridViewTextBoxColumn.HeaderText = "Temp"
        Me.TempDataGridViewTextBoxColumn.MinimumWidth = 110
        Me.TempDataGridViewTextBoxColumn.Name = "TempDataGridViewTextBoxColumn"
        Me.TempDataGridViewTextBoxColumn.ReadOnly = True
        Me.TempDataGridViewTextBoxColumn.Width = 110
        '
        'DurationDataGridViewTextBoxColumn
        '
        Me.DurationDataGridViewTextBoxColumn.DataPropertyName = "Duration"
        Me.DurationDataGridViewTextBoxColumn.HeaderText = "Duration"
        Me.DurationDataGridViewTextBoxColumn.MinimumWidth = 110
        Me.DurationDataGridViewTextBoxColumn.Name = "DurationDataGridViewTextBoxColumn"
        Me.DurationDataGridViewTextBoxColumn.ReadOnly = True
        Me.DurationDataGridViewTextBoxColumn.Width = 110
        '
        'AWResultDataGridViewTextBoxColumn
        '
        Me.AWResultDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.AWResultDataGridViewTextBoxColumn.DataPropertyName = "AWResultString"
        Me.AWResultDataGridViewTextBoxColumn.HeaderText = "AWResult"
        Me.AWResultDataGridViewTextBoxColumn.MinimumWidth = 135
        Me.AWResultDataGridViewTextBoxColumn.Name = "AWResultDataGridViewTextBoxColumn"
        Me.AWResultDataGridViewTextBoxColumn.ReadOnly = True
        '
        'AWThermPointViewModelBindingSource
        '
        Me.AWThermPointViewModelBindingSource.DataSource = GetType(HW4.AWThermPointViewModel)
        '
        'btEditPoint
        '
        Me.btEditPoint.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btEditPoint.AutoSize = True
        Me.btEditPoint.Location = New System.Drawing.Point(531, 36)
        Me.btEditPoint.Name = "btEditPoint"
        Me.btEditPoint.Size = New System.Drawing.Size(100, 27)
        Me.btEditPoint.TabIndex = 0
        Me.btEditPoint.Tag = "12"
        Me.btEditPoint.Text = "$Edit"
        Me.btEditPoint.UseVisualStyleBackColor = True
        '
        'btDelPoint
        '
        Me.btDelPoint.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btDelPoint.AutoSize = True
        Me.btDelPoint.Location = New System.Drawing.Point(531, 69)
        Me.btDelPoint.Name = "btDelPoint"
        Me.btDelPoint.Size = New System.Drawing.Size(100, 27)
        Me.btDelPoint.TabIndex = 0
        Me.btDelPoint.Tag = "11"
        Me.btDelPoint.Text = "$Delete"
        Me.btDelPoint.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblPtNr, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPtGuardTime, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPtMode, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPtHumiStab, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPtTempStab, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPtStart, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPtEndTime, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPtStartTitle, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPtTempStabTitle, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPtHumiStabTitle, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPtModeTitle, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPtGuardTimeTitle, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPtEnd, 1, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(528, 188)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(315, 130)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'lblPtNr
        '
        Me.lblPtNr.AutoSize = True
        Me.lblPtNr.Font = New System.Drawing.Font("Arial", 9.25!, System.Drawing.FontStyle.Bold)
        Me.lblPtNr.Location = New System.Drawing.Point(4, 11)
        Me.lblPtNr.Name = "lblPtNr"
        Me.lblPtNr.Size = New System.Drawing.Size(29, 16)
        Me.lblPtNr.TabIndex = 0
        Me.lblPtNr.Text = "$Nr"
        '
        'lblPtGuardTime
        '
        Me.lblPtGuardTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPtGuardTime.AutoSize = True
        Me.lblPtGuardTime.Location = New System.Drawing.Point(161, 28)
        Me.lblPtGuardTime.MinimumSize = New System.Drawing.Size(150, 0)
        Me.lblPtGuardTime.Name = "lblPtGuardTime"
        Me.lblPtGuardTime.Size = New System.Drawing.Size(150, 16)
        Me.lblPtGuardTime.TabIndex = 1
        Me.lblPtGuardTime.Text = "-"
        '
        'lblPtMode
        '
        Me.lblPtMode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPtMode.AutoSize = True
        Me.lblPtMode.Location = New System.Drawing.Point(161, 45)
        Me.lblPtMode.Name = "lblPtMode"
        Me.lblPtMode.Size = New System.Drawing.Size(150, 16)
        Me.lblPtMode.TabIndex = 1
        Me.lblPtMode.Text = "-"
        '
        'lblPtHumiStab
        '
        Me.lblPtHumiStab.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPtHumiStab.AutoSize = True
        Me.lblPtHumiStab.Location = New System.Drawing.Point(161, 62)
        Me.lblPtHumiStab.Name = "lblPtHumiStab"
        Me.lblPtHumiStab.Size = New System.Drawing.Size(150, 16)
        Me.lblPtHumiStab.TabIndex = 1
        Me.lblPtHumiStab.Text = "-"
        '
        'lblPtTempStab
        '
        Me.lblPtTempStab.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPtTempStab.AutoSize = True
        Me.lblPtTempStab.Location = New System.Drawing.Point(161, 79)
        Me.lblPtTempStab.Name = "lblPtTempStab"
        Me.lblPtTempStab.Size = New System.Drawing.Size(150, 16)
        Me.lblPtTempStab.TabIndex = 1
        Me.lblPtTempStab.Text = "-"
        '
        'lblPtStart
        '
        Me.lblPtStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPtStart.AutoSize = True
        Me.lblPtStart.Location = New System.Drawing.Point(161, 96)
        Me.lblPtStart.Name = "lblPtStart"
        Me.lblPtStart.Size = New System.Drawing.Size(150, 16)
        Me.lblPtStart.TabIndex = 1
        Me.lblPtStart.Text = "-"
        '
        'lblPtEndTime
        '
        Me.lblPtEndTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPtEndTime.AutoSize = True
        Me.lblPtEndTime.Location = New System.Drawing.Point(4, 113)
        Me.lblPtEndTime.Name = "lblPtEndTime"
        Me.lblPtEndTime.Size = New System.Drawing.Size(150, 16)
        Me.lblPtEndTime.TabIndex = 1
        Me.lblPtEndTime.Tag = "31"
        Me.lblPtEndTime.Text = "$End"
        '
        'lblPtStartTitle
        '
        Me.lblPtStartTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPtStartTitle.AutoSize = True
        Me.lblPtStartTitle.Location = New System.Drawing.Point(4, 96)
        Me.lblPtStartTitle.Name = "lblPtStartTitle"
        Me.lblPtStartTitle.Size = New System.Drawing.Size(150, 16)
        Me.lblPtStartTitle.TabIndex = 1
        Me.lblPtStartTitle.Tag = "30"
        Me.lblPtStartTitle.Text = "$Start"
        '
        'lblPtTempStabTitle
        '
        Me.lblPtTempStabTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPtTempStabTitle.AutoSize = True
        Me.lblPtTempStabTitle.Location = New System.Drawing.Point(4, 79)
        Me.lblPtTempStabTitle.Name = "lblPtTempStabTitle"
        Me.lblPtTempStabTitle.Size = New System.Drawing.Size(150, 16)
        Me.lblPtTempStabTitle.TabIndex = 1
        Me.lblPtTempStabTitle.Tag = "2006"
        Me.lblPtTempStabTitle.Text = "$TempStab"
        '
        'lblPtHumiStabTitle
        '
        Me.lblPtHumiStabTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPtHumiStabTitle.AutoSize = True
        Me.lblPtHumiStabTitle.Location = New System.Drawing.Point(4, 62)
        Me.lblPtHumiStabTitle.Name = "lblPtHumiStabTitle"
        Me.lblPtHumiStabTitle.Size = New System.Drawing.Size(150, 16)
        Me.lblPtHumiStabTitle.TabIndex = 1
        Me.lblPtHumiStabTitle.Tag = "2005"
        Me.lblPtHumiStabTitle.Text = "$HumiStab"
        '
        'lblPtModeTitle
        '
        Me.lblPtModeTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPtModeTitle.AutoSize = True
        Me.lblPtModeTitle.Location = New System.Drawing.Point(4, 45)
        Me.lblPtModeTitle.Name = "lblPtModeTitle"
        Me.lblPtModeTitle.Size = New System.Drawing.Size(150, 16)
        Me.lblPtModeTitle.TabIndex = 1
        Me.lblPtModeTitle.Tag = "2004"
        Me.lblPtModeTitle.Text = "$Mode"
        '
        'lblPtGuardTimeTitle
        '
        Me.lblPtGuardTimeTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPtGuardTimeTitle.AutoSize = True
        Me.lblPtGuardTimeTitle.Location = New System.Drawing.Point(4, 28)
        Me.lblPtGuardTimeTitle.MinimumSize = New System.Drawing.Size(150, 0)
        Me.lblPtGuardTimeTitle.Name = "lblPtGuardTimeTitle"
        Me.lblPtGuardTimeTitle.Size = New System.Drawing.Size(150, 16)
        Me.lblPtGuardTimeTitle.TabIndex = 1
        Me.lblPtGuardTimeTitle.Tag = "2003"
        Me.lblPtGuardTimeTitle.Text = "$Guard"
        '
        'lblPtEnd
        '
        Me.lblPtEnd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPtEnd.AutoSize = True
        Me.lblPtEnd.Location = New System.Drawing.Point(161, 113)
        Me.lblPtEnd.Name = "lblPtEnd"
        Me.lblPtEnd.Size = New System.Drawing.Size(150, 16)
        Me.lblPtEnd.TabIndex = 1
        Me.lblPtEnd.Text = "-"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.tlpReport)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(847, 438)
        Me.Panel1.TabIndex = 0
        '
        'tlpReport
        '
        Me.tlpReport.ColumnCount = 2
        Me.tlpReport.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpReport.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpReport.Controls.Add(Me.tbBatch, 1, 2)
        Me.tlpReport.Controls.Add(Me.tbProd, 1, 3)
        Me.tlpReport.Controls.Add(Me.tbComments, 1, 4)
        Me.tlpReport.Controls.Add(Me.Label2, 0, 2)
        Me.tlpReport.Controls.Add(Me.Label1, 0, 3)
        Me.tlpReport.Controls.Add(Me.Label3, 0, 4)
        Me.tlpReport.Controls.Add(Me.GroupBox1, 0, 0)
        Me.tlpReport.Controls.Add(Me.btCreateReport, 0, 5)
        Me.tlpReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpReport.Location = New System.Drawing.Point(0, 0)
        Me.tlpReport.MaximumSize = New System.Drawing.Size(600, 100000)
        Me.tlpReport.Name = "tlpReport"
        Me.tlpReport.Padding = New System.Windows.Forms.Padding(20, 20, 0, 0)
        Me.tlpReport.RowCount = 7
        Me.tlpReport.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpReport.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpReport.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpReport.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpReport.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpReport.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpReport.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpReport.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpReport.Size = New System.Drawing.Size(600, 434)
        Me.tlpReport.TabIndex = 0
        '
        'tbBatch
        '
        Me.tbBatch.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbBatch.Location = New System.Drawing.Point(179, 182)
        Me.tbBatch.MaxLength = 60
        Me.tbBatch.Name = "tbBatch"
        Me.tbBatch.Size = New System.Drawing.Size(418, 22)
        Me.tbBatch.TabIndex = 0
        '
        'tbProd
        '
        Me.tbProd.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbProd.Location = New System.Drawing.Point(179, 210)
        Me.tbProd.MaxLength = 60
        Me.tbProd.Name = "tbProd"
        Me.tbProd.Size = New System.Drawing.Size(418, 22)
        Me.tbProd.TabIndex = 0
        '
        'tbComments
        '
        Me.tbComments.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbComments.Location = New System.Drawing.Point(179, 238)
        Me.tbComments.Multiline = True
        Me.tbComments.Name = "tbComments"
        Me.tbComments.Size = New System.Drawing.Size(418, 44)
        Me.tbComments.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Label2.Location = New System.Drawing.Point(23, 185)
        Me.Label2.MinimumSize = New System.Drawing.Size(150, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Tag = "100"
        Me.Label2.Text = "$Batch"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Label1.Location = New System.Drawing.Point(23, 213)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(150, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Tag = "101"
        Me.Label1.Text = "$Prod"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Label3.Location = New System.Drawing.Point(23, 252)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(150, 16)
        Me.Label3.TabIndex = 1
        Me.Label3.Tag = "102"
        Me.Label3.Text = "$Comments"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSize = True
        Me.tlpReport.SetColumnSpan(Me.GroupBox1, 2)
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel4)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(23, 23)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(574, 133)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "104"
        Me.GroupBox1.Text = "$Autoreport"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.Label4, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label5, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.btSelAutoSavePath, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.tbAutoSavePath, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.cbEnableAutoReport, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label6, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label7, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.tbMailAddresses, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.cbSendMail, 1, 2)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 18)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 4
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(568, 112)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(3, 3)
        Me.Label4.MinimumSize = New System.Drawing.Size(144, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(144, 20)
        Me.Label4.TabIndex = 1
        Me.Label4.Tag = "105"
        Me.Label4.Text = "$Enable"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Label5.Location = New System.Drawing.Point(3, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(144, 20)
        Me.Label5.TabIndex = 1
        Me.Label5.Tag = "106"
        Me.Label5.Text = "$Speicherpfad"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btSelAutoSavePath
        '
        Me.btSelAutoSavePath.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btSelAutoSavePath.AutoSize = True
        Me.btSelAutoSavePath.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btSelAutoSavePath.Location = New System.Drawing.Point(535, 29)
        Me.btSelAutoSavePath.Name = "btSelAutoSavePath"
        Me.btSelAutoSavePath.Size = New System.Drawing.Size(30, 26)
        Me.btSelAutoSavePath.TabIndex = 2
        Me.btSelAutoSavePath.Text = "..."
        Me.btSelAutoSavePath.UseVisualStyleBackColor = True
        '
        'tbAutoSavePath
        '
        Me.tbAutoSavePath.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbAutoSavePath.Location = New System.Drawing.Point(153, 31)
        Me.tbAutoSavePath.Name = "tbAutoSavePath"
        Me.tbAutoSavePath.Size = New System.Drawing.Size(376, 22)
        Me.tbAutoSavePath.TabIndex = 3
        '
        'cbEnableAutoReport
        '
        Me.cbEnableAutoReport.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbEnableAutoReport.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TableLayoutPanel4.SetColumnSpan(Me.cbEnableAutoReport, 2)
        Me.cbEnableAutoReport.Location = New System.Drawing.Point(153, 3)
        Me.cbEnableAutoReport.Name = "cbEnableAutoReport"
        Me.cbEnableAutoReport.Size = New System.Drawing.Size(412, 20)
        Me.cbEnableAutoReport.TabIndex = 4
        Me.cbEnableAutoReport.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Label6.Location = New System.Drawing.Point(3, 61)
        Me.Label6.MinimumSize = New System.Drawing.Size(144, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(144, 20)
        Me.Label6.TabIndex = 1
        Me.Label6.Tag = "107"
        Me.Label6.Text = "$SendMail"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Label7.Location = New System.Drawing.Point(3, 88)
        Me.Label7.MinimumSize = New System.Drawing.Size(144, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(144, 20)
        Me.Label7.TabIndex = 1
        Me.Label7.Tag = "108"
        Me.Label7.Text = "$Addresses"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbMailAddresses
        '
        Me.tbMailAddresses.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.SetColumnSpan(Me.tbMailAddresses, 2)
        Me.tbMailAddresses.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tbMailAddresses.Location = New System.Drawing.Point(153, 87)
        Me.tbMailAddresses.Name = "tbMailAddresses"
        Me.tbMailAddresses.Size = New System.Drawing.Size(412, 22)
        Me.tbMailAddresses.TabIndex = 3
        '
        'cbSendMail
        '
        Me.cbSendMail.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbSendMail.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TableLayoutPanel4.SetColumnSpan(Me.cbSendMail, 2)
        Me.cbSendMail.Location = New System.Drawing.Point(153, 61)
        Me.cbSendMail.Name = "cbSendMail"
        Me.cbSendMail.Size = New System.Drawing.Size(412, 20)
        Me.cbSendMail.TabIndex = 4
        Me.cbSendMail.UseVisualStyleBackColor = False
        '
        'btCreateReport
        '
        Me.btCreateReport.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btCreateReport.AutoSize = True
        Me.tlpReport.SetColumnSpan(Me.btCreateReport, 2)
        Me.btCreateReport.Location = New System.Drawing.Point(23, 288)
        Me.btCreateReport.MinimumSize = New System.Drawing.Size(200, 0)
        Me.btCreateReport.Name = "btCreateReport"
        Me.btCreateReport.Size = New System.Drawing.Size(574, 28)
        Me.btCreateReport.TabIndex = 4
        Me.btCreateReport.Tag = "103"
        Me.btCreateReport.Text = "$Create report"
        Me.btCreateReport.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "Status"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Status"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Status"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Status"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewImageColumn1.DataPropertyName = "HumiTrendImage"
        Me.DataGridViewImageColumn1.HeaderText = "H"
        Me.DataGridViewImageColumn1.MinimumWidth = 24
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.ReadOnly = True
        '
        'DataGridViewImageColumn2
        '
        Me.DataGridViewImageColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewImageColumn2.DataPropertyName = "TempTrendImage"
        Me.DataGridViewImageColumn2.HeaderText = "T"
        Me.DataGridViewImageColumn2.MinimumWidth = 24
        Me.DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        Me.DataGridViewImageColumn2.ReadOnly = True
        '
        'DataGridViewImageColumn3
        '
        Me.DataGridViewImageColumn3.DataPropertyName = "TempTrendImage"
        Me.DataGridViewImageColumn3.HeaderText = "T"
        Me.DataGridViewImageColumn3.MinimumWidth = 24
        Me.DataGridViewImageColumn3.Name = "DataGridViewImageColumn3"
        Me.DataGridViewImageColumn3.ReadOnly = True
        Me.DataGridViewImageColumn3.Width = 24
        '
        'uCtrlAwAwTherm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("Arial", 9.25!)
        Me.Name = "uCtrlAwAwTherm"
        Me.Size = New System.Drawing.Size(847, 797)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.dgvProc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AWThermPointViewModelBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.tlpReport.ResumeLayout(False)
        Me.tlpReport.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ResultDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents btStart As System.Windows.Forms.Button
    Friend WithEvents btStop As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btAddPoint As System.Windows.Forms.Button
    Friend WithEvents btDelPoint As System.Windows.Forms.Button
    Friend WithEvents dgvProc As System.Windows.Forms.DataGridView
    Friend WithEvents AWThermPointViewModelBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents TempTrendStringDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AWTrendStringDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AWTrendDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AWStringDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AWDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btEditPoint As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn3 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblPtNr As System.Windows.Forms.Label
    Friend WithEvents lblPtGuardTime As System.Windows.Forms.Label
    Friend WithEvents lblPtMode As System.Windows.Forms.Label
    Friend WithEvents lblPtHumiStab As System.Windows.Forms.Label
    Friend WithEvents lblPtTempStab As System.Windows.Forms.Label
    Friend WithEvents lblPtStart As System.Windows.Forms.Label
    Friend WithEvents lblPtEndTime As System.Windows.Forms.Label
    Friend WithEvents lblPtStartTitle As System.Windows.Forms.Label
    Friend WithEvents lblPtTempStabTitle As System.Windows.Forms.Label
    Friend WithEvents lblPtHumiStabTitle As System.Windows.Forms.Label
    Friend WithEvents lblPtModeTitle As System.Windows.Forms.Label
    Friend WithEvents lblPtGuardTimeTitle As System.Windows.Forms.Label
    Friend WithEvents lblPtEnd As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents AWResultDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DurationDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TempDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TempTrendImageDataGridViewImageColumn As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents HumiDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HumiTrendImageDataGridViewImageColumn As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents TempSetpointDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StatusImageDataGridViewImageColumn As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents IndexDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tlpReport As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tbBatch As System.Windows.Forms.TextBox
    Friend WithEvents tbProd As System.Windows.Forms.TextBox
    Friend WithEvents tbComments As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btCreateReport As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btSelAutoSavePath As System.Windows.Forms.Button
    Friend WithEvents tbAutoSavePath As System.Windows.Forms.TextBox
    Friend WithEvents cbEnableAutoReport As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tbMailAddresses As System.Windows.Forms.TextBox
    Friend WithEvents cbSendMail As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
