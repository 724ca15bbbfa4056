<global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uCtrlAw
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
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.SelectedDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.StatusImageDataGridViewImageColumn = New System.Windows.Forms.DataGridViewImageColumn()
        Me.NameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SerialDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HumiTrendImage = New System.Windows.Forms.DataGridViewImageColumn()
        Me.HumiDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TempTrendImage = New System.Windows.Forms.DataGridViewImageColumn()
        Me.TempDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TimeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HumiResult = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AwGridViewModelBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.btnReport = New System.Windows.Forms.Button()
        Me.btnStop = New System.Windows.Forms.Button()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtProduct = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtBatch = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.gpAwSettings = New System.Windows.Forms.GroupBox()
        Me.pnlQuickSettings = New System.Windows.Forms.TableLayoutPanel()
        Me.txbDeltaTQuick = New System.Windows.Forms.TextBox()
        Me.lblDwell = New System.Windows.Forms.Label()
        Me.txbDwell = New System.Windows.Forms.TextBox()
        Me.lblDeltaTQuick = New System.Windows.Forms.Label()
        Me.rbModeAwQuick = New System.Windows.Forms.RadioButton()
        Me.pnlAWESettings = New System.Windows.Forms.TableLayoutPanel()
        Me.txbDeltaTAwe = New System.Windows.Forms.TextBox()
        Me.lblDeltaHAwe = New System.Windows.Forms.Label()
        Me.txbDeltaHAwe = New System.Windows.Forms.TextBox()
        Me.lblDeltaTAwe = New System.Windows.Forms.Label()
        Me.rbModeAWE = New System.Windows.Forms.RadioButton()
        Me.gbAutoReport = New System.Windows.Forms.GroupBox()
        Me.btSelAutoSavePath = New System.Windows.Forms.Button()
        Me.tbAutoSavePath = New System.Windows.Forms.TextBox()
        Me.lblSavePath = New System.Windows.Forms.Label()
        Me.lblEnableAutoReport = New System.Windows.Forms.Label()
        Me.cbEnableAutoReport = New System.Windows.Forms.CheckBox()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AwGridViewModelBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.gpAwSettings.SuspendLayout()
        Me.pnlQuickSettings.SuspendLayout()
        Me.pnlAWESettings.SuspendLayout()
        Me.gbAutoReport.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.AutoGenerateColumns = False
        Me.DataGridView1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SelectedDataGridViewCheckBoxColumn, Me.StatusImageDataGridViewImageColumn, Me.NameDataGridViewTextBoxColumn, Me.SerialDataGridViewTextBoxColumn, Me.HumiTrendImage, Me.HumiDataGridViewTextBoxColumn, Me.TempTrendImage, Me.TempDataGridViewTextBoxColumn, Me.TimeDataGridViewTextBoxColumn, Me.HumiResult, Me.Column1})
        Me.DataGridView1.DataSource = Me.AwGridViewModelBindingSource
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Name = "DataGridView1"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.Size = New System.Drawing.Size(792, 273)
        Me.DataGridView1.TabIndex = 0
        '
        'SelectedDataGridViewCheckBoxColumn
        '
        Me.SelectedDataGridViewCheckBoxColumn.DataPropertyName = "Selected"
        Me.SelectedDataGridViewCheckBoxColumn.HeaderText = ""
        Me.SelectedDataGridViewCheckBoxColumn.Name = "SelectedDataGridViewCheckBoxColumn"
        Me.SelectedDataGridViewCheckBoxColumn.Width = 40
        '
        'StatusImageDataGridViewImageColumn
        '
        Me.StatusImageDataGridViewImageColumn.DataPropertyName = "StatusImage"
        Me.StatusImageDataGridViewImageColumn.HeaderText = ""
        Me.StatusImageDataGridViewImageColumn.Name = "StatusImageDataGridViewImageColumn"
        Me.StatusImageDataGridViewImageColumn.ReadOnly = True
        Me.StatusImageDataGridViewImageColumn.Width = 40
        '
        'NameDataGridViewTextBoxColumn
        '
        Me.NameDataGridViewTextBoxColumn.DataPropertyName = "Name"
        Me.NameDataGridViewTextBoxColumn.HeaderText = "Name"
        Me.NameDataGridViewTextBoxColumn.Name = "NameDataGridViewTextBoxColumn"
        Me.NameDataGridViewTextBoxColumn.ReadOnly = True
        '
        'SerialDataGridViewTextBoxColumn
        '
        Me.SerialDataGridViewTextBoxColumn.DataPropertyName = "Serial"
        Me.SerialDataGridViewTextBoxColumn.HeaderText = "Serial"
        Me.SerialDataGridViewTextBoxColumn.Name = "SerialDataGridViewTextBoxColumn"
        Me.SerialDataGridViewTextBoxColumn.ReadOnly = True
        '
        'HumiTrendImage
        '
        Me.HumiTrendImage.DataPropertyName = "HumiTrendImage"
        Me.HumiTrendImage.HeaderText = "H"
        Me.HumiTrendImage.Name = "HumiTrendImage"
        Me.HumiTrendImage.ReadOnly = True
        Me.HumiTrendImage.Width = 25
        '
        'HumiDataGridViewTextBoxColumn
        '
        Me.HumiDataGridViewTextBoxColumn.DataPropertyName = "Humi"
        Me.HumiDataGridViewTextBoxColumn.HeaderText = "Humi"
        Me.HumiDataGridViewTextBoxColumn.Name = "HumiDataGridViewTextBoxColumn"
        '
        'TempTrendImage
        '
        Me.TempTrendImage.DataPropertyName = "TempTrendImage"
        Me.TempTrendImage.HeaderText = "T"
        Me.TempTrendImage.Name = "TempTrendImage"
        Me.TempTrendImage.ReadOnly = True
        Me.TempTrendImage.Width = 25
        '
        'TempDataGridViewTextBoxColumn
        '
        Me.TempDataGridViewTextBoxColumn.DataPropertyName = "Temp"
        Me.TempDataGridViewTextBoxColumn.HeaderText = "Temp"
        Me.TempDataGridViewTextBoxColumn.Name = "TempDataGridViewTextBoxColumn"
        Me.TempDataGridViewTextBoxColumn.ReadOnly = True
        '
        'TimeDataGridViewTextBoxColumn
        '
        Me.TimeDataGridViewTextBoxColumn.DataPropertyName = "Time"
        Me.TimeDataGridViewTextBoxColumn.HeaderText = "Time"
        Me.TimeDataGridViewTextBoxColumn.Name = "TimeDataGridViewTextBoxColumn"
        Me.TimeDataGridViewTextBoxColumn.ReadOnly = True
        '
        'HumiResult
        '
        Me.HumiResult.DataPropertyName = "HumiResult"
        Me.HumiResult.HeaderText = "Result"
        Me.HumiResult.Name = "HumiResult"
        Me.HumiResult.Width = 130
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column1.HeaderText = ""
        Me.Column1.Name = "Column1"
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AwGridViewModelBindingSource
        '
        Me.AwGridViewModelBindingSource.DataSource = GetType(HW4.AwGridViewModel)
        '
        'btnReport
        '
        Me.btnReport.Location = New System.Drawing.Point(19, 279)
        Me.btnReport.Name = "btnReport"
        Me.btnReport.Size = New System.Drawing.Size(412, 28)
        Me.btnReport.TabIndex = 8
        Me.btnReport.Text = "$Report"
        Me.btnReport.UseVisualStyleBackColor = True
        '
        'btnStop
        '
        Me.btnStop.Location = New System.Drawing.Point(19, 245)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(412, 28)
        Me.btnStop.TabIndex = 7
        Me.btnStop.Text = "$Stop"
        Me.btnStop.UseVisualStyleBackColor = True
        '
        'txtComments
        '
        Me.txtComments.Location = New System.Drawing.Point(118, 137)
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(313, 45)
        Me.txtComments.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 140)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "$Bemerkungen"
        '
        'txtProduct
        '
        Me.txtProduct.Location = New System.Drawing.Point(118, 111)
        Me.txtProduct.Name = "txtProduct"
        Me.txtProduct.Size = New System.Drawing.Size(313, 20)
        Me.txtProduct.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 114)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "$Produkte Name"
        '
        'txtBatch
        '
        Me.txtBatch.Location = New System.Drawing.Point(118, 85)
        Me.txtBatch.Name = "txtBatch"
        Me.txtBatch.Size = New System.Drawing.Size(313, 20)
        Me.txtBatch.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "$Batch Nummer"
        '
        'btnStart
        '
        Me.btnStart.Location = New System.Drawing.Point(19, 188)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(412, 51)
        Me.btnStart.TabIndex = 0
        Me.btnStart.Text = "$Start"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.gpAwSettings)
        Me.Panel1.Controls.Add(Me.gbAutoReport)
        Me.Panel1.Controls.Add(Me.btnStart)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtBatch)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtProduct)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtComments)
        Me.Panel1.Controls.Add(Me.btnStop)
        Me.Panel1.Controls.Add(Me.btnReport)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 273)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(792, 410)
        Me.Panel1.TabIndex = 9
        '
        'gpAwSettings
        '
        Me.gpAwSettings.Controls.Add(Me.pnlQuickSettings)
        Me.gpAwSettings.Controls.Add(Me.rbModeAwQuick)
        Me.gpAwSettings.Controls.Add(Me.pnlAWESettings)
        Me.gpAwSettings.Controls.Add(Me.rbModeAWE)
        Me.gpAwSettings.Location = New System.Drawing.Point(19, 6)
        Me.gpAwSettings.Name = "gpAwSettings"
        Me.gpAwSettings.Size = New System.Drawing.Size(412, 73)
        Me.gpAwSettings.TabIndex = 11
        Me.gpAwSettings.TabStop = False
        Me.gpAwSettings.Text = "$Modus"
        '
        'pnlQuickSettings
        '
        Me.pnlQuickSettings.ColumnCount = 2
        Me.pnlQuickSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 210.0!))
        Me.pnlQuickSettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlQuickSettings.Controls.Add(Me.txbDeltaTQuick, 1, 1)
        Me.pnlQuickSettings.Controls.Add(Me.lblDwell, 0, 0)
        Me.pnlQuickSettings.Controls.Add(Me.txbDwell, 1, 0)
        Me.pnlQuickSettings.Controls.Add(Me.lblDeltaTQuick, 0, 1)
        Me.pnlQuickSettings.Location = New System.Drawing.Point(99, 17)
        Me.pnlQuickSettings.Name = "pnlQuickSettings"
        Me.pnlQuickSettings.RowCount = 2
        Me.pnlQuickSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlQuickSettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlQuickSettings.Size = New System.Drawing.Size(307, 50)
        Me.pnlQuickSettings.TabIndex = 101
        '
        'txbDeltaTQuick
        '
        Me.txbDeltaTQuick.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txbDeltaTQuick.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbDeltaTQuick.Location = New System.Drawing.Point(213, 28)
        Me.txbDeltaTQuick.MaxLength = 8
        Me.txbDeltaTQuick.Name = "txbDeltaTQuick"
        Me.txbDeltaTQuick.Size = New System.Drawing.Size(91, 20)
        Me.txbDeltaTQuick.TabIndex = 97
        '
        'lblDwell
        '
        Me.lblDwell.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDwell.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblDwell.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDwell.ForeColor = System.Drawing.Color.Black
        Me.lblDwell.Location = New System.Drawing.Point(3, 3)
        Me.lblDwell.Name = "lblDwell"
        Me.lblDwell.Size = New System.Drawing.Size(204, 18)
        Me.lblDwell.TabIndex = 96
        Me.lblDwell.Text = "$Wartezeit [min]"
        Me.lblDwell.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbDwell
        '
        Me.txbDwell.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txbDwell.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbDwell.Location = New System.Drawing.Point(213, 3)
        Me.txbDwell.MaxLength = 8
        Me.txbDwell.Name = "txbDwell"
        Me.txbDwell.Size = New System.Drawing.Size(91, 20)
        Me.txbDwell.TabIndex = 95
        '
        'lblDeltaTQuick
        '
        Me.lblDeltaTQuick.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDeltaTQuick.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblDeltaTQuick.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeltaTQuick.ForeColor = System.Drawing.Color.Black
        Me.lblDeltaTQuick.Location = New System.Drawing.Point(3, 28)
        Me.lblDeltaTQuick.Name = "lblDeltaTQuick"
        Me.lblDeltaTQuick.Size = New System.Drawing.Size(204, 18)
        Me.lblDeltaTQuick.TabIndex = 98
        Me.lblDeltaTQuick.Text = "$Temperaturstabilität [°C/min]"
        Me.lblDeltaTQuick.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rbModeAwQuick
        '
        Me.rbModeAwQuick.AutoSize = True
        Me.rbModeAwQuick.Location = New System.Drawing.Point(6, 19)
        Me.rbModeAwQuick.Name = "rbModeAwQuick"
        Me.rbModeAwQuick.Size = New System.Drawing.Size(115, 17)
        Me.rbModeAwQuick.TabIndex = 1
        Me.rbModeAwQuick.TabStop = True
        Me.rbModeAwQuick.Text = "$AW-Quick-Modus"
        Me.rbModeAwQuick.UseVisualStyleBackColor = True
        '
        'pnlAWESettings
        '
        Me.pnlAWESettings.ColumnCount = 2
        Me.pnlAWESettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 210.0!))
        Me.pnlAWESettings.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlAWESettings.Controls.Add(Me.txbDeltaTAwe, 1, 1)
        Me.pnlAWESettings.Controls.Add(Me.lblDeltaHAwe, 0, 0)
        Me.pnlAWESettings.Controls.Add(Me.txbDeltaHAwe, 1, 0)
        Me.pnlAWESettings.Controls.Add(Me.lblDeltaTAwe, 0, 1)
        Me.pnlAWESettings.Location = New System.Drawing.Point(99, 17)
        Me.pnlAWESettings.Name = "pnlAWESettings"
        Me.pnlAWESettings.RowCount = 2
        Me.pnlAWESettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlAWESettings.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlAWESettings.Size = New System.Drawing.Size(307, 50)
        Me.pnlAWESettings.TabIndex = 100
        '
        'txbDeltaTAwe
        '
        Me.txbDeltaTAwe.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txbDeltaTAwe.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbDeltaTAwe.Location = New System.Drawing.Point(213, 28)
        Me.txbDeltaTAwe.MaxLength = 8
        Me.txbDeltaTAwe.Name = "txbDeltaTAwe"
        Me.txbDeltaTAwe.Size = New System.Drawing.Size(91, 20)
        Me.txbDeltaTAwe.TabIndex = 105
        '
        'lblDeltaHAwe
        '
        Me.lblDeltaHAwe.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDeltaHAwe.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblDeltaHAwe.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeltaHAwe.ForeColor = System.Drawing.Color.Black
        Me.lblDeltaHAwe.Location = New System.Drawing.Point(3, 3)
        Me.lblDeltaHAwe.Name = "lblDeltaHAwe"
        Me.lblDeltaHAwe.Size = New System.Drawing.Size(204, 18)
        Me.lblDeltaHAwe.TabIndex = 104
        Me.lblDeltaHAwe.Text = "$Feuchtestabilität [Aw/min]"
        Me.lblDeltaHAwe.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txbDeltaHAwe
        '
        Me.txbDeltaHAwe.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txbDeltaHAwe.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbDeltaHAwe.Location = New System.Drawing.Point(213, 3)
        Me.txbDeltaHAwe.MaxLength = 8
        Me.txbDeltaHAwe.Name = "txbDeltaHAwe"
        Me.txbDeltaHAwe.Size = New System.Drawing.Size(91, 20)
        Me.txbDeltaHAwe.TabIndex = 103
        '
        'lblDeltaTAwe
        '
        Me.lblDeltaTAwe.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDeltaTAwe.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblDeltaTAwe.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeltaTAwe.ForeColor = System.Drawing.Color.Black
        Me.lblDeltaTAwe.Location = New System.Drawing.Point(3, 28)
        Me.lblDeltaTAwe.Name = "lblDeltaTAwe"
        Me.lblDeltaTAwe.Size = New System.Drawing.Size(204, 18)
        Me.lblDeltaTAwe.TabIndex = 106
        Me.lblDeltaTAwe.Text = "$Temperaturstabilität [°C/min]"
        Me.lblDeltaTAwe.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rbModeAWE
        '
        Me.rbModeAWE.AutoSize = True
        Me.rbModeAWE.Location = New System.Drawing.Point(6, 42)
        Me.rbModeAWE.Name = "rbModeAWE"
        Me.rbModeAWE.Size = New System.Drawing.Size(56, 17)
        Me.rbModeAWE.TabIndex = 1
        Me.rbModeAWE.TabStop = True
        Me.rbModeAWE.Text = "$AWE"
        Me.rbModeAWE.UseVisualStyleBackColor = True
        '
        'gbAutoReport
        '
        Me.gbAutoReport.Controls.Add(Me.btSelAutoSavePath)
        Me.gbAutoReport.Controls.Add(Me.tbAutoSavePath)
        Me.gbAutoReport.Controls.Add(Me.lblSavePath)
        Me.gbAutoReport.Controls.Add(Me.lblEnableAutoReport)
        Me.gbAutoReport.Controls.Add(Me.cbEnableAutoReport)
        Me.gbAutoReport.Location = New System.Drawing.Point(19, 313)
        Me.gbAutoReport.Name = "gbAutoReport"
        Me.gbAutoReport.Size = New System.Drawing.Size(412, 89)
        Me.gbAutoReport.TabIndex = 10
        Me.gbAutoReport.TabStop = False
        Me.gbAutoReport.Text = "$Automatischer Report"
        '
        'btSelAutoSavePath
        '
        Me.btSelAutoSavePath.AutoSize = True
        Me.btSelAutoSavePath.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btSelAutoSavePath.Location = New System.Drawing.Point(380, 51)
        Me.btSelAutoSavePath.Name = "btSelAutoSavePath"
        Me.btSelAutoSavePath.Size = New System.Drawing.Size(26, 23)
        Me.btSelAutoSavePath.TabIndex = 12
        Me.btSelAutoSavePath.Text = "..."
        Me.btSelAutoSavePath.UseVisualStyleBackColor = True
        '
        'tbAutoSavePath
        '
        Me.tbAutoSavePath.Location = New System.Drawing.Point(100, 53)
        Me.tbAutoSavePath.Name = "tbAutoSavePath"
        Me.tbAutoSavePath.Size = New System.Drawing.Size(276, 20)
        Me.tbAutoSavePath.TabIndex = 11
        '
        'lblSavePath
        '
        Me.lblSavePath.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblSavePath.Location = New System.Drawing.Point(6, 54)
        Me.lblSavePath.Name = "lblSavePath"
        Me.lblSavePath.Size = New System.Drawing.Size(87, 17)
        Me.lblSavePath.TabIndex = 10
        Me.lblSavePath.Text = "$Speicherpfad"
        Me.lblSavePath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEnableAutoReport
        '
        Me.lblEnableAutoReport.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblEnableAutoReport.Location = New System.Drawing.Point(6, 29)
        Me.lblEnableAutoReport.Name = "lblEnableAutoReport"
        Me.lblEnableAutoReport.Size = New System.Drawing.Size(87, 17)
        Me.lblEnableAutoReport.TabIndex = 10
        Me.lblEnableAutoReport.Text = "$Aktivieren"
        Me.lblEnableAutoReport.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbEnableAutoReport
        '
        Me.cbEnableAutoReport.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cbEnableAutoReport.Location = New System.Drawing.Point(100, 29)
        Me.cbEnableAutoReport.Name = "cbEnableAutoReport"
        Me.cbEnableAutoReport.Size = New System.Drawing.Size(306, 18)
        Me.cbEnableAutoReport.TabIndex = 9
        Me.cbEnableAutoReport.UseVisualStyleBackColor = False
        '
        'uCtrlAw
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "uCtrlAw"
        Me.Size = New System.Drawing.Size(792, 683)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AwGridViewModelBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.gpAwSettings.ResumeLayout(False)
        Me.gpAwSettings.PerformLayout()
        Me.pnlQuickSettings.ResumeLayout(False)
        Me.pnlQuickSettings.PerformLayout()
        Me.pnlAWESettings.ResumeLayout(False)
        Me.pnlAWESettings.PerformLayout()
        Me.gbAutoReport.ResumeLayout(False)
        Me.gbAutoReport.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtProduct As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtBatch As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents AwGridViewModelBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents btnReport As System.Windows.Forms.Button
    Friend WithEvents ResultDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SelectedDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents StatusImageDataGridViewImageColumn As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents NameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SerialDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HumiTrendImage As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents HumiDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TempTrendImage As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents TempDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TimeDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HumiResult As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents gbAutoReport As System.Windows.Forms.GroupBox
    Friend WithEvents cbEnableAutoReport As System.Windows.Forms.CheckBox
    Friend WithEvents lblEnableAutoReport As System.Windows.Forms.Label
    Friend WithEvents tbAutoSavePath As System.Windows.Forms.TextBox
    Friend WithEvents lblSavePath As System.Windows.Forms.Label
    Friend WithEvents btSelAutoSavePath As System.Windows.Forms.Button
    Friend WithEvents rbModeAWE As System.Windows.Forms.RadioButton
    Friend WithEvents rbModeAwQuick As System.Windows.Forms.RadioButton
    Friend WithEvents lblDwell As System.Windows.Forms.Label
    Friend WithEvents txbDeltaTQuick As System.Windows.Forms.TextBox
    Friend WithEvents txbDwell As System.Windows.Forms.TextBox
    Friend WithEvents lblDeltaTQuick As System.Windows.Forms.Label
    Friend WithEvents txbDeltaTAwe As System.Windows.Forms.TextBox
    Friend WithEvents lblDeltaTAwe As System.Windows.Forms.Label
    Friend WithEvents txbDeltaHAwe As System.Windows.Forms.TextBox
    Friend WithEvents lblDeltaHAwe As System.Windows.Forms.Label
    Friend WithEvents gpAwSettings As System.Windows.Forms.GroupBox
    Friend WithEvents pnlQuickSettings As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlAWESettings As System.Windows.Forms.TableLayoutPanel

End Class
