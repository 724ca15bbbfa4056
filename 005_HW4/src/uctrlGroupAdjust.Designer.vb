<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctrlGroupAdjust
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.SelectedColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DescriptionColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SerialnumberColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.HumiColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TempColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.InfoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupAdjustDataBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblStatusInfo = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txbHumiRef = New System.Windows.Forms.TextBox
        Me.cbHumiMode = New System.Windows.Forms.ComboBox
        Me.btnHumiInfo = New System.Windows.Forms.Button
        Me.lblUnitHumiRef = New System.Windows.Forms.Label
        Me.btnHumiAcquire = New System.Windows.Forms.Button
        Me.btnHumiAdjust = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.pnlHumiHC1 = New System.Windows.Forms.Panel
        Me.btnHumiAdjMP = New System.Windows.Forms.Button
        Me.btnHumiAdj1P = New System.Windows.Forms.Button
        Me.btnHumiInfoHC1 = New System.Windows.Forms.Button
        Me.txbDpTempRef = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblUnitDpTempRef = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txbDpRef = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblUnitDpRef = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.pnlTempHC1 = New System.Windows.Forms.Panel
        Me.btnTempAdjMP = New System.Windows.Forms.Button
        Me.btnTempAdj1P = New System.Windows.Forms.Button
        Me.btnTempInfoHC1 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txbTempRef = New System.Windows.Forms.TextBox
        Me.btnTempAdjust = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnTempAcquire = New System.Windows.Forms.Button
        Me.cbTempMode = New System.Windows.Forms.ComboBox
        Me.lblUnitTempRef = New System.Windows.Forms.Label
        Me.btnTempInfo = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupAdjustDataBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.pnlHumiHC1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnlTempHC1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.AutoGenerateColumns = False
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SelectedColumn, Me.DescriptionColumn, Me.SerialnumberColumn, Me.HumiColumn, Me.TempColumn, Me.InfoColumn})
        Me.DataGridView1.DataSource = Me.GroupAdjustDataBindingSource
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.DataGridView1.Location = New System.Drawing.Point(0, 2)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGridView1.Size = New System.Drawing.Size(794, 392)
        Me.DataGridView1.TabIndex = 0
        '
        'SelectedColumn
        '
        Me.SelectedColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.SelectedColumn.DataPropertyName = "Selected"
        Me.SelectedColumn.HeaderText = "Selected"
        Me.SelectedColumn.Name = "SelectedColumn"
        Me.SelectedColumn.Width = 65
        '
        'DescriptionColumn
        '
        Me.DescriptionColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DescriptionColumn.DataPropertyName = "Description"
        Me.DescriptionColumn.FillWeight = 20.0!
        Me.DescriptionColumn.HeaderText = "Description"
        Me.DescriptionColumn.Name = "DescriptionColumn"
        Me.DescriptionColumn.ReadOnly = True
        Me.DescriptionColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'SerialnumberColumn
        '
        Me.SerialnumberColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.SerialnumberColumn.DataPropertyName = "Serialnumber"
        Me.SerialnumberColumn.FillWeight = 15.0!
        Me.SerialnumberColumn.HeaderText = "Serialnumber"
        Me.SerialnumberColumn.Name = "SerialnumberColumn"
        Me.SerialnumberColumn.ReadOnly = True
        Me.SerialnumberColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'HumiColumn
        '
        Me.HumiColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.HumiColumn.DataPropertyName = "Humi"
        Me.HumiColumn.FillWeight = 10.0!
        Me.HumiColumn.HeaderText = "Humi"
        Me.HumiColumn.Name = "HumiColumn"
        Me.HumiColumn.ReadOnly = True
        Me.HumiColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TempColumn
        '
        Me.TempColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.TempColumn.DataPropertyName = "Temp"
        Me.TempColumn.FillWeight = 10.0!
        Me.TempColumn.HeaderText = "Temp"
        Me.TempColumn.Name = "TempColumn"
        Me.TempColumn.ReadOnly = True
        Me.TempColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'InfoColumn
        '
        Me.InfoColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.InfoColumn.DataPropertyName = "Info"
        Me.InfoColumn.FillWeight = 35.0!
        Me.InfoColumn.HeaderText = "Info"
        Me.InfoColumn.Name = "InfoColumn"
        Me.InfoColumn.ReadOnly = True
        Me.InfoColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GroupAdjustDataBindingSource
        '
        Me.GroupAdjustDataBindingSource.DataSource = GetType(HW4.AdjustProbeInfo)
        '
        'lblStatusInfo
        '
        Me.lblStatusInfo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblStatusInfo.Location = New System.Drawing.Point(0, 394)
        Me.lblStatusInfo.Name = "lblStatusInfo"
        Me.lblStatusInfo.Size = New System.Drawing.Size(794, 35)
        Me.lblStatusInfo.TabIndex = 1
        Me.lblStatusInfo.Text = "$0 Probes selected"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Tag = "10"
        Me.Label2.Text = "$Humidity"
        '
        'txbHumiRef
        '
        Me.txbHumiRef.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbHumiRef.Location = New System.Drawing.Point(109, 58)
        Me.txbHumiRef.Name = "txbHumiRef"
        Me.txbHumiRef.Size = New System.Drawing.Size(74, 22)
        Me.txbHumiRef.TabIndex = 1
        Me.txbHumiRef.Text = "35.2"
        Me.txbHumiRef.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cbHumiMode
        '
        Me.cbHumiMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbHumiMode.FormattingEnabled = True
        Me.cbHumiMode.Location = New System.Drawing.Point(267, 58)
        Me.cbHumiMode.MaxDropDownItems = 16
        Me.cbHumiMode.Name = "cbHumiMode"
        Me.cbHumiMode.Size = New System.Drawing.Size(281, 24)
        Me.cbHumiMode.TabIndex = 2
        '
        'btnHumiInfo
        '
        Me.btnHumiInfo.Location = New System.Drawing.Point(598, 20)
        Me.btnHumiInfo.Name = "btnHumiInfo"
        Me.btnHumiInfo.Size = New System.Drawing.Size(174, 29)
        Me.btnHumiInfo.TabIndex = 3
        Me.btnHumiInfo.Tag = "30"
        Me.btnHumiInfo.Text = "$Info lesen"
        Me.btnHumiInfo.UseVisualStyleBackColor = True
        '
        'lblUnitHumiRef
        '
        Me.lblUnitHumiRef.AutoSize = True
        Me.lblUnitHumiRef.Location = New System.Drawing.Point(185, 62)
        Me.lblUnitHumiRef.Name = "lblUnitHumiRef"
        Me.lblUnitHumiRef.Size = New System.Drawing.Size(40, 16)
        Me.lblUnitHumiRef.TabIndex = 4
        Me.lblUnitHumiRef.Text = "$%rH"
        '
        'btnHumiAcquire
        '
        Me.btnHumiAcquire.Enabled = False
        Me.btnHumiAcquire.Location = New System.Drawing.Point(598, 56)
        Me.btnHumiAcquire.Name = "btnHumiAcquire"
        Me.btnHumiAcquire.Size = New System.Drawing.Size(174, 29)
        Me.btnHumiAcquire.TabIndex = 5
        Me.btnHumiAcquire.Tag = "33"
        Me.btnHumiAcquire.Text = "$Erfassen"
        Me.btnHumiAcquire.UseVisualStyleBackColor = True
        '
        'btnHumiAdjust
        '
        Me.btnHumiAdjust.Enabled = False
        Me.btnHumiAdjust.Location = New System.Drawing.Point(598, 92)
        Me.btnHumiAdjust.Name = "btnHumiAdjust"
        Me.btnHumiAdjust.Size = New System.Drawing.Size(174, 29)
        Me.btnHumiAdjust.TabIndex = 6
        Me.btnHumiAdjust.Tag = "34"
        Me.btnHumiAdjust.Text = "$Justieren"
        Me.btnHumiAdjust.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pnlHumiHC1)
        Me.GroupBox1.Controls.Add(Me.txbDpTempRef)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lblUnitDpTempRef)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txbDpRef)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.lblUnitDpRef)
        Me.GroupBox1.Controls.Add(Me.txbHumiRef)
        Me.GroupBox1.Controls.Add(Me.btnHumiAdjust)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.btnHumiAcquire)
        Me.GroupBox1.Controls.Add(Me.cbHumiMode)
        Me.GroupBox1.Controls.Add(Me.lblUnitHumiRef)
        Me.GroupBox1.Controls.Add(Me.btnHumiInfo)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(0, 429)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(794, 136)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "10"
        Me.GroupBox1.Text = "$Humidity"
        '
        'pnlHumiHC1
        '
        Me.pnlHumiHC1.Controls.Add(Me.btnHumiAdjMP)
        Me.pnlHumiHC1.Controls.Add(Me.btnHumiAdj1P)
        Me.pnlHumiHC1.Controls.Add(Me.btnHumiInfoHC1)
        Me.pnlHumiHC1.Location = New System.Drawing.Point(593, 16)
        Me.pnlHumiHC1.Name = "pnlHumiHC1"
        Me.pnlHumiHC1.Size = New System.Drawing.Size(182, 111)
        Me.pnlHumiHC1.TabIndex = 9
        Me.pnlHumiHC1.Visible = False
        '
        'btnHumiAdjMP
        '
        Me.btnHumiAdjMP.Enabled = False
        Me.btnHumiAdjMP.Location = New System.Drawing.Point(5, 76)
        Me.btnHumiAdjMP.Name = "btnHumiAdjMP"
        Me.btnHumiAdjMP.Size = New System.Drawing.Size(174, 29)
        Me.btnHumiAdjMP.TabIndex = 9
        Me.btnHumiAdjMP.Tag = "32"
        Me.btnHumiAdjMP.Text = "$Mehrpunkt Justieren"
        Me.btnHumiAdjMP.UseVisualStyleBackColor = True
        '
        'btnHumiAdj1P
        '
        Me.btnHumiAdj1P.Enabled = False
        Me.btnHumiAdj1P.Location = New System.Drawing.Point(5, 40)
        Me.btnHumiAdj1P.Name = "btnHumiAdj1P"
        Me.btnHumiAdj1P.Size = New System.Drawing.Size(174, 29)
        Me.btnHumiAdj1P.TabIndex = 8
        Me.btnHumiAdj1P.Tag = "31"
        Me.btnHumiAdj1P.Text = "$1 Punkt Justieren"
        Me.btnHumiAdj1P.UseVisualStyleBackColor = True
        '
        'btnHumiInfoHC1
        '
        Me.btnHumiInfoHC1.Location = New System.Drawing.Point(5, 4)
        Me.btnHumiInfoHC1.Name = "btnHumiInfoHC1"
        Me.btnHumiInfoHC1.Size = New System.Drawing.Size(174, 29)
        Me.btnHumiInfoHC1.TabIndex = 7
        Me.btnHumiInfoHC1.Tag = "30"
        Me.btnHumiInfoHC1.Text = "$Info lesen"
        Me.btnHumiInfoHC1.UseVisualStyleBackColor = True
        '
        'txbDpTempRef
        '
        Me.txbDpTempRef.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbDpTempRef.Location = New System.Drawing.Point(109, 105)
        Me.txbDpTempRef.Name = "txbDpTempRef"
        Me.txbDpTempRef.Size = New System.Drawing.Size(74, 22)
        Me.txbDpTempRef.TabIndex = 13
        Me.txbDpTempRef.Text = "23.1"
        Me.txbDpTempRef.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txbDpTempRef.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 109)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 16)
        Me.Label5.TabIndex = 12
        Me.Label5.Tag = "15"
        Me.Label5.Text = "$Temperature"
        Me.Label5.Visible = False
        '
        'lblUnitDpTempRef
        '
        Me.lblUnitDpTempRef.AutoSize = True
        Me.lblUnitDpTempRef.Location = New System.Drawing.Point(185, 109)
        Me.lblUnitDpTempRef.Name = "lblUnitDpTempRef"
        Me.lblUnitDpTempRef.Size = New System.Drawing.Size(22, 16)
        Me.lblUnitDpTempRef.TabIndex = 14
        Me.lblUnitDpTempRef.Text = "°C"
        Me.lblUnitDpTempRef.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(264, 31)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(109, 16)
        Me.Label9.TabIndex = 11
        Me.Label9.Tag = "12"
        Me.Label9.Text = "$Reference Mode"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(11, 31)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(109, 16)
        Me.Label8.TabIndex = 10
        Me.Label8.Tag = "11"
        Me.Label8.Text = "$Reference Value"
        '
        'txbDpRef
        '
        Me.txbDpRef.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbDpRef.Location = New System.Drawing.Point(109, 81)
        Me.txbDpRef.Name = "txbDpRef"
        Me.txbDpRef.Size = New System.Drawing.Size(74, 22)
        Me.txbDpRef.TabIndex = 8
        Me.txbDpRef.Text = "12.8"
        Me.txbDpRef.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txbDpRef.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(11, 85)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(74, 16)
        Me.Label6.TabIndex = 7
        Me.Label6.Tag = "14"
        Me.Label6.Text = "$Dew Point"
        Me.Label6.Visible = False
        '
        'lblUnitDpRef
        '
        Me.lblUnitDpRef.AutoSize = True
        Me.lblUnitDpRef.Location = New System.Drawing.Point(185, 85)
        Me.lblUnitDpRef.Name = "lblUnitDpRef"
        Me.lblUnitDpRef.Size = New System.Drawing.Size(22, 16)
        Me.lblUnitDpRef.TabIndex = 9
        Me.lblUnitDpRef.Text = "°C"
        Me.lblUnitDpRef.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.pnlTempHC1)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txbTempRef)
        Me.GroupBox2.Controls.Add(Me.btnTempAdjust)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.btnTempAcquire)
        Me.GroupBox2.Controls.Add(Me.cbTempMode)
        Me.GroupBox2.Controls.Add(Me.lblUnitTempRef)
        Me.GroupBox2.Controls.Add(Me.btnTempInfo)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox2.Location = New System.Drawing.Point(0, 565)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(794, 136)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Tag = "20"
        Me.GroupBox2.Text = "$Temperature"
        '
        'pnlTempHC1
        '
        Me.pnlTempHC1.Controls.Add(Me.btnTempAdjMP)
        Me.pnlTempHC1.Controls.Add(Me.btnTempAdj1P)
        Me.pnlTempHC1.Controls.Add(Me.btnTempInfoHC1)
        Me.pnlTempHC1.Location = New System.Drawing.Point(593, 16)
        Me.pnlTempHC1.Name = "pnlTempHC1"
        Me.pnlTempHC1.Size = New System.Drawing.Size(182, 111)
        Me.pnlTempHC1.TabIndex = 14
        Me.pnlTempHC1.Visible = False
        '
        'btnTempAdjMP
        '
        Me.btnTempAdjMP.Enabled = False
        Me.btnTempAdjMP.Location = New System.Drawing.Point(5, 76)
        Me.btnTempAdjMP.Name = "btnTempAdjMP"
        Me.btnTempAdjMP.Size = New System.Drawing.Size(174, 29)
        Me.btnTempAdjMP.TabIndex = 9
        Me.btnTempAdjMP.Tag = "32"
        Me.btnTempAdjMP.Text = "$Mehrpunkt Justieren"
        Me.btnTempAdjMP.UseVisualStyleBackColor = True
        '
        'btnTempAdj1P
        '
        Me.btnTempAdj1P.Enabled = False
        Me.btnTempAdj1P.Location = New System.Drawing.Point(5, 40)
        Me.btnTempAdj1P.Name = "btnTempAdj1P"
        Me.btnTempAdj1P.Size = New System.Drawing.Size(174, 29)
        Me.btnTempAdj1P.TabIndex = 8
        Me.btnTempAdj1P.Tag = "31"
        Me.btnTempAdj1P.Text = "$1 Punkt Justieren"
        Me.btnTempAdj1P.UseVisualStyleBackColor = True
        '
        'btnTempInfoHC1
        '
        Me.btnTempInfoHC1.Location = New System.Drawing.Point(5, 4)
        Me.btnTempInfoHC1.Name = "btnTempInfoHC1"
        Me.btnTempInfoHC1.Size = New System.Drawing.Size(174, 29)
        Me.btnTempInfoHC1.TabIndex = 7
        Me.btnTempInfoHC1.Tag = "30"
        Me.btnTempInfoHC1.Text = "$Info lesen"
        Me.btnTempInfoHC1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(264, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 16)
        Me.Label1.TabIndex = 13
        Me.Label1.Tag = "12"
        Me.Label1.Text = "$Reference Mode"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(11, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(109, 16)
        Me.Label3.TabIndex = 12
        Me.Label3.Tag = "11"
        Me.Label3.Text = "$Reference Value"
        '
        'txbTempRef
        '
        Me.txbTempRef.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbTempRef.Location = New System.Drawing.Point(109, 58)
        Me.txbTempRef.Name = "txbTempRef"
        Me.txbTempRef.Size = New System.Drawing.Size(74, 22)
        Me.txbTempRef.TabIndex = 1
        Me.txbTempRef.Text = "35.2"
        Me.txbTempRef.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnTempAdjust
        '
        Me.btnTempAdjust.Enabled = False
        Me.btnTempAdjust.Location = New System.Drawing.Point(598, 92)
        Me.btnTempAdjust.Name = "btnTempAdjust"
        Me.btnTempAdjust.Size = New System.Drawing.Size(174, 29)
        Me.btnTempAdjust.TabIndex = 6
        Me.btnTempAdjust.Tag = "34"
        Me.btnTempAdjust.Text = "$Justieren"
        Me.btnTempAdjust.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(86, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Tag = "20"
        Me.Label4.Text = "$Temperature"
        '
        'btnTempAcquire
        '
        Me.btnTempAcquire.Enabled = False
        Me.btnTempAcquire.Location = New System.Drawing.Point(598, 56)
        Me.btnTempAcquire.Name = "btnTempAcquire"
        Me.btnTempAcquire.Size = New System.Drawing.Size(174, 29)
        Me.btnTempAcquire.TabIndex = 5
        Me.btnTempAcquire.Tag = "33"
        Me.btnTempAcquire.Text = "$Erfassen"
        Me.btnTempAcquire.UseVisualStyleBackColor = True
        '
        'cbTempMode
        '
        Me.cbTempMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTempMode.FormattingEnabled = True
        Me.cbTempMode.Location = New System.Drawing.Point(267, 58)
        Me.cbTempMode.MaxDropDownItems = 16
        Me.cbTempMode.Name = "cbTempMode"
        Me.cbTempMode.Size = New System.Drawing.Size(281, 24)
        Me.cbTempMode.TabIndex = 2
        '
        'lblUnitTempRef
        '
        Me.lblUnitTempRef.AutoSize = True
        Me.lblUnitTempRef.Location = New System.Drawing.Point(185, 61)
        Me.lblUnitTempRef.Name = "lblUnitTempRef"
        Me.lblUnitTempRef.Size = New System.Drawing.Size(22, 16)
        Me.lblUnitTempRef.TabIndex = 4
        Me.lblUnitTempRef.Text = "°C"
        '
        'btnTempInfo
        '
        Me.btnTempInfo.Location = New System.Drawing.Point(598, 20)
        Me.btnTempInfo.Name = "btnTempInfo"
        Me.btnTempInfo.Size = New System.Drawing.Size(174, 29)
        Me.btnTempInfo.TabIndex = 3
        Me.btnTempInfo.Tag = "30"
        Me.btnTempInfo.Text = "$Info lesen"
        Me.btnTempInfo.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 0
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        Me.ToolTip1.UseAnimation = False
        Me.ToolTip1.UseFading = False
        '
        'uctrlGroupAdjust
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.lblStatusInfo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "uctrlGroupAdjust"
        Me.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.Size = New System.Drawing.Size(794, 701)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupAdjustDataBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnlHumiHC1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.pnlTempHC1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents lblStatusInfo As System.Windows.Forms.Label
    Friend WithEvents lblUnitHumiRef As System.Windows.Forms.Label
    Friend WithEvents btnHumiInfo As System.Windows.Forms.Button
    Friend WithEvents cbHumiMode As System.Windows.Forms.ComboBox
    Friend WithEvents txbHumiRef As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnHumiAcquire As System.Windows.Forms.Button
    Friend WithEvents btnHumiAdjust As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txbTempRef As System.Windows.Forms.TextBox
    Friend WithEvents btnTempAdjust As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnTempAcquire As System.Windows.Forms.Button
    Friend WithEvents cbTempMode As System.Windows.Forms.ComboBox
    Friend WithEvents lblUnitTempRef As System.Windows.Forms.Label
    Friend WithEvents btnTempInfo As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txbDpRef As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblUnitDpRef As System.Windows.Forms.Label
    Friend WithEvents GroupAdjustDataBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DeviceSerialDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProbeNumberDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txbDpTempRef As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblUnitDpTempRef As System.Windows.Forms.Label
    Friend WithEvents pnlHumiHC1 As System.Windows.Forms.Panel
    Friend WithEvents btnHumiAdjMP As System.Windows.Forms.Button
    Friend WithEvents btnHumiAdj1P As System.Windows.Forms.Button
    Friend WithEvents btnHumiInfoHC1 As System.Windows.Forms.Button
    Friend WithEvents pnlTempHC1 As System.Windows.Forms.Panel
    Friend WithEvents btnTempAdjMP As System.Windows.Forms.Button
    Friend WithEvents btnTempAdj1P As System.Windows.Forms.Button
    Friend WithEvents btnTempInfoHC1 As System.Windows.Forms.Button
    Friend WithEvents SelectedColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DescriptionColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SerialnumberColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HumiColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TempColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InfoColumn As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
