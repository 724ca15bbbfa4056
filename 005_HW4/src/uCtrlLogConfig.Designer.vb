<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uCtrlLogConfig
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ColumnLog = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ColumnDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnSerial = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnInterval = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnSaveMode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnFilename = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnPath = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LoggProbeInfoBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbSaveMode = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPath = New System.Windows.Forms.TextBox()
        Me.btnSelectPath = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.cbDeviceText = New System.Windows.Forms.ComboBox()
        Me.cbIndexer = New System.Windows.Forms.ComboBox()
        Me.cbExtension = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblExampleName = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tbMailReceivers = New System.Windows.Forms.TextBox()
        Me.cbSendPDF = New System.Windows.Forms.CheckBox()
        Me.cbCreatePDF = New System.Windows.Forms.CheckBox()
        Me.lblSelectedCount = New System.Windows.Forms.Label()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnStop = New System.Windows.Forms.Button()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblCreatePDF = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LoggProbeInfoBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.AutoGenerateColumns = False
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnLog, Me.ColumnDescription, Me.ColumnSerial, Me.ColumnInterval, Me.ColumnSaveMode, Me.ColumnFilename, Me.ColumnPath})
        Me.DataGridView1.DataSource = Me.LoggProbeInfoBindingSource
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.DataGridView1.Location = New System.Drawing.Point(0, 2)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(4)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(800, 461)
        Me.DataGridView1.TabIndex = 1
        '
        'ColumnLog
        '
        Me.ColumnLog.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ColumnLog.DataPropertyName = "ActivatedImage"
        Me.ColumnLog.HeaderText = "$Loggen"
        Me.ColumnLog.Name = "ColumnLog"
        Me.ColumnLog.ReadOnly = True
        Me.ColumnLog.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ColumnLog.Width = 70
        '
        'ColumnDescription
        '
        Me.ColumnDescription.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ColumnDescription.DataPropertyName = "Description"
        Me.ColumnDescription.HeaderText = "Description"
        Me.ColumnDescription.Name = "ColumnDescription"
        Me.ColumnDescription.ReadOnly = True
        Me.ColumnDescription.Width = 140
        '
        'ColumnSerial
        '
        Me.ColumnSerial.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ColumnSerial.DataPropertyName = "Serial"
        Me.ColumnSerial.HeaderText = "Serial"
        Me.ColumnSerial.Name = "ColumnSerial"
        Me.ColumnSerial.ReadOnly = True
        Me.ColumnSerial.Width = 90
        '
        'ColumnInterval
        '
        Me.ColumnInterval.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ColumnInterval.DataPropertyName = "IntervalText"
        Me.ColumnInterval.HeaderText = "Interval"
        Me.ColumnInterval.Name = "ColumnInterval"
        Me.ColumnInterval.ReadOnly = True
        Me.ColumnInterval.Width = 70
        '
        'ColumnSaveMode
        '
        Me.ColumnSaveMode.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ColumnSaveMode.DataPropertyName = "SaveModeText"
        Me.ColumnSaveMode.HeaderText = "SaveMode"
        Me.ColumnSaveMode.Name = "ColumnSaveMode"
        Me.ColumnSaveMode.ReadOnly = True
        Me.ColumnSaveMode.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'ColumnFilename
        '
        Me.ColumnFilename.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ColumnFilename.DataPropertyName = "FileName"
        Me.ColumnFilename.HeaderText = "FileName"
        Me.ColumnFilename.Name = "ColumnFilename"
        Me.ColumnFilename.ReadOnly = True
        Me.ColumnFilename.Width = 220
        '
        'ColumnPath
        '
        Me.ColumnPath.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ColumnPath.DataPropertyName = "Path"
        Me.ColumnPath.HeaderText = "Path"
        Me.ColumnPath.Name = "ColumnPath"
        Me.ColumnPath.ReadOnly = True
        '
        'LoggProbeInfoBindingSource
        '
        Me.LoggProbeInfoBindingSource.DataSource = GetType(HW4.ProbeRecordInfo)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Tag = "20"
        Me.Label1.Text = "$Interval"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CustomFormat = "HH:mm:ss"
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(159, 23)
        Me.DateTimePicker1.MaxDate = New Date(2010, 1, 1, 12, 0, 0, 0)
        Me.DateTimePicker1.MinDate = New Date(2010, 1, 1, 0, 0, 0, 0)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.ShowUpDown = True
        Me.DateTimePicker1.Size = New System.Drawing.Size(121, 22)
        Me.DateTimePicker1.TabIndex = 3
        Me.DateTimePicker1.Value = New Date(2010, 1, 1, 0, 10, 0, 0)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Tag = "21"
        Me.Label2.Text = "$Speicher Mode"
        '
        'cbSaveMode
        '
        Me.cbSaveMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSaveMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!)
        Me.cbSaveMode.FormattingEnabled = True
        Me.cbSaveMode.Items.AddRange(New Object() {"$Endlos", "$Jeden Tag", "$Jede Woche", "$Jeden Monat", "$Jedes Jahr"})
        Me.cbSaveMode.Location = New System.Drawing.Point(159, 50)
        Me.cbSaveMode.Name = "cbSaveMode"
        Me.cbSaveMode.Size = New System.Drawing.Size(121, 23)
        Me.cbSaveMode.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 79)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Tag = "22"
        Me.Label3.Text = "$Pfad"
        '
        'txtPath
        '
        Me.txtPath.Location = New System.Drawing.Point(159, 75)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.Size = New System.Drawing.Size(502, 22)
        Me.txtPath.TabIndex = 7
        '
        'btnSelectPath
        '
        Me.btnSelectPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.btnSelectPath.Location = New System.Drawing.Point(667, 75)
        Me.btnSelectPath.Name = "btnSelectPath"
        Me.btnSelectPath.Size = New System.Drawing.Size(26, 22)
        Me.btnSelectPath.TabIndex = 8
        Me.btnSelectPath.Text = "..."
        Me.btnSelectPath.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 105)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 16)
        Me.Label4.TabIndex = 9
        Me.Label4.Tag = "23"
        Me.Label4.Text = "$Dateiname"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(159, 101)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(105, 22)
        Me.txtName.TabIndex = 10
        '
        'cbDeviceText
        '
        Me.cbDeviceText.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDeviceText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!)
        Me.cbDeviceText.FormattingEnabled = True
        Me.cbDeviceText.Items.AddRange(New Object() {"$Beschreibung", "$Serienummer", "$Beschreibung + Fühlernummer", "Geräte + Fühlerbeschreibung"})
        Me.cbDeviceText.Location = New System.Drawing.Point(276, 101)
        Me.cbDeviceText.Name = "cbDeviceText"
        Me.cbDeviceText.Size = New System.Drawing.Size(209, 23)
        Me.cbDeviceText.TabIndex = 11
        '
        'cbIndexer
        '
        Me.cbIndexer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbIndexer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!)
        Me.cbIndexer.FormattingEnabled = True
        Me.cbIndexer.Items.AddRange(New Object() {"$keine Nummerierung", "$Laufnummer", "$Zeit Code"})
        Me.cbIndexer.Location = New System.Drawing.Point(496, 101)
        Me.cbIndexer.Name = "cbIndexer"
        Me.cbIndexer.Size = New System.Drawing.Size(133, 23)
        Me.cbIndexer.TabIndex = 12
        '
        'cbExtension
        '
        Me.cbExtension.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbExtension.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!)
        Me.cbExtension.FormattingEnabled = True
        Me.cbExtension.Items.AddRange(New Object() {".xls", ".log"})
        Me.cbExtension.Location = New System.Drawing.Point(637, 101)
        Me.cbExtension.Name = "cbExtension"
        Me.cbExtension.Size = New System.Drawing.Size(56, 23)
        Me.cbExtension.TabIndex = 13
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 131)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 14
        Me.Label5.Tag = "24"
        Me.Label5.Text = "$Beispiel"
        '
        'lblExampleName
        '
        Me.lblExampleName.AutoSize = True
        Me.lblExampleName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic)
        Me.lblExampleName.Location = New System.Drawing.Point(156, 131)
        Me.lblExampleName.Name = "lblExampleName"
        Me.lblExampleName.Size = New System.Drawing.Size(167, 16)
        Me.lblExampleName.TabIndex = 15
        Me.lblExampleName.Text = "$Name_Probe_201003.log"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.tbMailReceivers)
        Me.Panel1.Controls.Add(Me.cbSendPDF)
        Me.Panel1.Controls.Add(Me.cbCreatePDF)
        Me.Panel1.Controls.Add(Me.lblSelectedCount)
        Me.Panel1.Controls.Add(Me.btnApply)
        Me.Panel1.Controls.Add(Me.btnStop)
        Me.Panel1.Controls.Add(Me.btnStart)
        Me.Panel1.Controls.Add(Me.DateTimePicker1)
        Me.Panel1.Controls.Add(Me.lblExampleName)
        Me.Panel1.Controls.Add(Me.cbExtension)
        Me.Panel1.Controls.Add(Me.cbSaveMode)
        Me.Panel1.Controls.Add(Me.cbIndexer)
        Me.Panel1.Controls.Add(Me.cbDeviceText)
        Me.Panel1.Controls.Add(Me.txtPath)
        Me.Panel1.Controls.Add(Me.txtName)
        Me.Panel1.Controls.Add(Me.btnSelectPath)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.lblCreatePDF)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 463)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(800, 237)
        Me.Panel1.TabIndex = 16
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(312, 153)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(123, 35)
        Me.Label9.TabIndex = 34
        Me.Label9.Tag = "143"
        Me.Label9.Text = "$Empfänger"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbMailReceivers
        '
        Me.tbMailReceivers.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tbMailReceivers.Location = New System.Drawing.Point(441, 159)
        Me.tbMailReceivers.Multiline = True
        Me.tbMailReceivers.Name = "tbMailReceivers"
        Me.tbMailReceivers.Size = New System.Drawing.Size(252, 21)
        Me.tbMailReceivers.TabIndex = 33
        '
        'cbSendPDF
        '
        Me.cbSendPDF.AutoSize = True
        Me.cbSendPDF.Location = New System.Drawing.Point(159, 172)
        Me.cbSendPDF.Name = "cbSendPDF"
        Me.cbSendPDF.Size = New System.Drawing.Size(130, 20)
        Me.cbSendPDF.TabIndex = 32
        Me.cbSendPDF.Tag = "142"
        Me.cbSendPDF.Text = "$per Mail senden"
        Me.cbSendPDF.UseVisualStyleBackColor = True
        '
        'cbCreatePDF
        '
        Me.cbCreatePDF.AutoSize = True
        Me.cbCreatePDF.Location = New System.Drawing.Point(159, 154)
        Me.cbCreatePDF.Name = "cbCreatePDF"
        Me.cbCreatePDF.Size = New System.Drawing.Size(160, 20)
        Me.cbCreatePDF.TabIndex = 32
        Me.cbCreatePDF.Tag = "141"
        Me.cbCreatePDF.Text = "$automatisch erstellen"
        Me.cbCreatePDF.UseVisualStyleBackColor = True
        '
        'lblSelectedCount
        '
        Me.lblSelectedCount.AutoSize = True
        Me.lblSelectedCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectedCount.Location = New System.Drawing.Point(16, 4)
        Me.lblSelectedCount.Name = "lblSelectedCount"
        Me.lblSelectedCount.Size = New System.Drawing.Size(109, 13)
        Me.lblSelectedCount.TabIndex = 31
        Me.lblSelectedCount.Tag = "20"
        Me.lblSelectedCount.Text = "$X Fühler ausgewählt"
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(473, 194)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(220, 28)
        Me.btnApply.TabIndex = 30
        Me.btnApply.Tag = "32"
        Me.btnApply.Text = "$Einstellungen übernehmen"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnStop
        '
        Me.btnStop.Location = New System.Drawing.Point(246, 194)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(220, 28)
        Me.btnStop.TabIndex = 18
        Me.btnStop.Tag = "31"
        Me.btnStop.Text = "$Aufzeichnen stoppen"
        Me.btnStop.UseVisualStyleBackColor = True
        '
        'btnStart
        '
        Me.btnStart.Location = New System.Drawing.Point(19, 194)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(220, 28)
        Me.btnStart.TabIndex = 17
        Me.btnStart.Tag = "30"
        Me.btnStart.Text = "$Aufzeichnen starten"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(624, 101)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(19, 26)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "."
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
        Me.Label7.Location = New System.Drawing.Point(481, 100)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 24)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "_"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
        Me.Label8.Location = New System.Drawing.Point(261, 100)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(20, 24)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "_"
        '
        'lblCreatePDF
        '
        Me.lblCreatePDF.AutoSize = True
        Me.lblCreatePDF.Location = New System.Drawing.Point(16, 156)
        Me.lblCreatePDF.Name = "lblCreatePDF"
        Me.lblCreatePDF.Size = New System.Drawing.Size(42, 16)
        Me.lblCreatePDF.TabIndex = 14
        Me.lblCreatePDF.Tag = "140"
        Me.lblCreatePDF.Text = "$PDF"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'uCtrlLogConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "uCtrlLogConfig"
        Me.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.Size = New System.Drawing.Size(800, 700)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LoggProbeInfoBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbSaveMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents btnSelectPath As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents cbDeviceText As System.Windows.Forms.ComboBox
    Friend WithEvents cbIndexer As System.Windows.Forms.ComboBox
    Friend WithEvents cbExtension As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblExampleName As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents LoggProbeInfoBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DesciptionDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IntervalDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents ColumnLog As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents ColumnDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnSerial As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnInterval As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnSaveMode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnFilename As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnPath As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblSelectedCount As System.Windows.Forms.Label
    Friend WithEvents cbSendPDF As System.Windows.Forms.CheckBox
    Friend WithEvents cbCreatePDF As System.Windows.Forms.CheckBox
    Friend WithEvents lblCreatePDF As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents tbMailReceivers As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
