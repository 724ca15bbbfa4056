<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDownloadManager
    Inherits System.Windows.Forms.Form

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
        Me.components = New System.ComponentModel.Container
        Me.dgvDevSel = New System.Windows.Forms.DataGridView
        Me.DownloadManagerSelectItemBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblDevSelTitle = New System.Windows.Forms.Label
        Me.DataGridViewProgressColumn1 = New HW4.DataGridViewProgressColumn
        Me.tlp = New System.Windows.Forms.TableLayoutPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.tbDownloadPath = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cbMode = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.cbCreatePDF = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cbDelAfter = New System.Windows.Forms.CheckBox
        Me.cbRestartAfter = New System.Windows.Forms.CheckBox
        Me.tbMailAddresses = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.cbMailPDF = New System.Windows.Forms.CheckBox
        Me.btStartDl = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SelectedDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.NameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SerialDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.StatusDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ProgressDataGridViewTextBoxColumn = New HW4.DataGridViewProgressColumn
        CType(Me.dgvDevSel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DownloadManagerSelectItemBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlp.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvDevSel
        '
        Me.dgvDevSel.AllowUserToAddRows = False
        Me.dgvDevSel.AllowUserToDeleteRows = False
        Me.dgvDevSel.AllowUserToResizeRows = False
        Me.dgvDevSel.AutoGenerateColumns = False
        Me.dgvDevSel.BackgroundColor = System.Drawing.Color.White
        Me.dgvDevSel.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDevSel.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SelectedDataGridViewCheckBoxColumn, Me.NameDataGridViewTextBoxColumn, Me.SerialDataGridViewTextBoxColumn, Me.StatusDataGridViewTextBoxColumn, Me.ProgressDataGridViewTextBoxColumn})
        Me.tlp.SetColumnSpan(Me.dgvDevSel, 2)
        Me.dgvDevSel.DataSource = Me.DownloadManagerSelectItemBindingSource
        Me.dgvDevSel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDevSel.Location = New System.Drawing.Point(4, 34)
        Me.dgvDevSel.Margin = New System.Windows.Forms.Padding(4)
        Me.dgvDevSel.MultiSelect = False
        Me.dgvDevSel.Name = "dgvDevSel"
        Me.dgvDevSel.RowHeadersVisible = False
        Me.dgvDevSel.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDevSel.Size = New System.Drawing.Size(709, 300)
        Me.dgvDevSel.TabIndex = 0
        '
        'DownloadManagerSelectItemBindingSource
        '
        Me.DownloadManagerSelectItemBindingSource.DataSource = GetType(frmDownloadManager.DownloadManagerSelectItem)
        '
        'lblDevSelTitle
        '
        Me.lblDevSelTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDevSelTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tlp.SetColumnSpan(Me.lblDevSelTitle, 2)
        Me.lblDevSelTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDevSelTitle.Location = New System.Drawing.Point(4, 2)
        Me.lblDevSelTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDevSelTitle.Name = "lblDevSelTitle"
        Me.lblDevSelTitle.Size = New System.Drawing.Size(709, 25)
        Me.lblDevSelTitle.TabIndex = 1
        Me.lblDevSelTitle.Tag = "10"
        Me.lblDevSelTitle.Text = "$Auwahl"
        Me.lblDevSelTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataGridViewProgressColumn1
        '
        Me.DataGridViewProgressColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewProgressColumn1.DataPropertyName = "Progress"
        Me.DataGridViewProgressColumn1.HeaderText = "Progress"
        Me.DataGridViewProgressColumn1.Name = "DataGridViewProgressColumn1"
        Me.DataGridViewProgressColumn1.ReadOnly = True
        Me.DataGridViewProgressColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewProgressColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'tlp
        '
        Me.tlp.ColumnCount = 2
        Me.tlp.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp.Controls.Add(Me.lblDevSelTitle, 0, 0)
        Me.tlp.Controls.Add(Me.dgvDevSel, 0, 1)
        Me.tlp.Controls.Add(Me.Label1, 0, 2)
        Me.tlp.Controls.Add(Me.tbDownloadPath, 1, 3)
        Me.tlp.Controls.Add(Me.Label3, 0, 4)
        Me.tlp.Controls.Add(Me.cbMode, 1, 4)
        Me.tlp.Controls.Add(Me.Label2, 0, 3)
        Me.tlp.Controls.Add(Me.Label6, 0, 7)
        Me.tlp.Controls.Add(Me.cbCreatePDF, 1, 7)
        Me.tlp.Controls.Add(Me.Label4, 0, 5)
        Me.tlp.Controls.Add(Me.Label5, 0, 6)
        Me.tlp.Controls.Add(Me.cbDelAfter, 1, 5)
        Me.tlp.Controls.Add(Me.cbRestartAfter, 1, 6)
        Me.tlp.Controls.Add(Me.tbMailAddresses, 1, 9)
        Me.tlp.Controls.Add(Me.Label7, 0, 9)
        Me.tlp.Controls.Add(Me.Label8, 0, 8)
        Me.tlp.Controls.Add(Me.cbMailPDF, 1, 8)
        Me.tlp.Controls.Add(Me.btStartDl, 0, 10)
        Me.tlp.Location = New System.Drawing.Point(16, 15)
        Me.tlp.Margin = New System.Windows.Forms.Padding(4)
        Me.tlp.Name = "tlp"
        Me.tlp.RowCount = 11
        Me.tlp.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlp.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 308.0!))
        Me.tlp.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlp.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlp.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlp.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlp.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlp.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlp.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlp.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlp.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.tlp.Size = New System.Drawing.Size(717, 655)
        Me.tlp.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tlp.SetColumnSpan(Me.Label1, 2)
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 340)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(709, 25)
        Me.Label1.TabIndex = 2
        Me.Label1.Tag = "20"
        Me.Label1.Text = "$Einstellungen"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbDownloadPath
        '
        Me.tbDownloadPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbDownloadPath.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tbDownloadPath.Location = New System.Drawing.Point(362, 374)
        Me.tbDownloadPath.Margin = New System.Windows.Forms.Padding(4)
        Me.tbDownloadPath.Name = "tbDownloadPath"
        Me.tbDownloadPath.Size = New System.Drawing.Size(351, 22)
        Me.tbDownloadPath.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 412)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(350, 17)
        Me.Label3.TabIndex = 5
        Me.Label3.Tag = "22"
        Me.Label3.Text = "$Modus"
        '
        'cbMode
        '
        Me.cbMode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMode.FormattingEnabled = True
        Me.cbMode.Location = New System.Drawing.Point(362, 408)
        Me.cbMode.Margin = New System.Windows.Forms.Padding(4)
        Me.cbMode.Name = "cbMode"
        Me.cbMode.Size = New System.Drawing.Size(351, 24)
        Me.cbMode.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 377)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(350, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Tag = "21"
        Me.Label2.Text = "$Pfad"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 517)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(350, 17)
        Me.Label6.TabIndex = 5
        Me.Label6.Tag = "25"
        Me.Label6.Text = "$PDF"
        '
        'cbCreatePDF
        '
        Me.cbCreatePDF.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbCreatePDF.AutoSize = True
        Me.cbCreatePDF.Location = New System.Drawing.Point(362, 517)
        Me.cbCreatePDF.Margin = New System.Windows.Forms.Padding(4)
        Me.cbCreatePDF.Name = "cbCreatePDF"
        Me.cbCreatePDF.Size = New System.Drawing.Size(351, 17)
        Me.cbCreatePDF.TabIndex = 9
        Me.cbCreatePDF.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 447)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(350, 17)
        Me.Label4.TabIndex = 8
        Me.Label4.Tag = "23"
        Me.Label4.Text = "$Löschen"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 482)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(350, 17)
        Me.Label5.TabIndex = 8
        Me.Label5.Tag = "24"
        Me.Label5.Text = "$Fortsetzen"
        '
        'cbDelAfter
        '
        Me.cbDelAfter.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbDelAfter.AutoSize = True
        Me.cbDelAfter.Location = New System.Drawing.Point(362, 447)
        Me.cbDelAfter.Margin = New System.Windows.Forms.Padding(4)
        Me.cbDelAfter.Name = "cbDelAfter"
        Me.cbDelAfter.Size = New System.Drawing.Size(351, 17)
        Me.cbDelAfter.TabIndex = 9
        Me.cbDelAfter.UseVisualStyleBackColor = True
        '
        'cbRestartAfter
        '
        Me.cbRestartAfter.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbRestartAfter.AutoSize = True
        Me.cbRestartAfter.Location = New System.Drawing.Point(362, 482)
        Me.cbRestartAfter.Margin = New System.Windows.Forms.Padding(4)
        Me.cbRestartAfter.Name = "cbRestartAfter"
        Me.cbRestartAfter.Size = New System.Drawing.Size(351, 17)
        Me.cbRestartAfter.TabIndex = 9
        Me.cbRestartAfter.UseVisualStyleBackColor = True
        '
        'tbMailAddresses
        '
        Me.tbMailAddresses.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbMailAddresses.Enabled = False
        Me.tbMailAddresses.Location = New System.Drawing.Point(362, 584)
        Me.tbMailAddresses.Margin = New System.Windows.Forms.Padding(4)
        Me.tbMailAddresses.Name = "tbMailAddresses"
        Me.tbMailAddresses.Size = New System.Drawing.Size(351, 22)
        Me.tbMailAddresses.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(4, 587)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(350, 17)
        Me.Label7.TabIndex = 5
        Me.Label7.Tag = "27"
        Me.Label7.Text = "$Rec"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(4, 552)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(350, 17)
        Me.Label8.TabIndex = 5
        Me.Label8.Tag = "26"
        Me.Label8.Text = "$Mail"
        '
        'cbMailPDF
        '
        Me.cbMailPDF.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbMailPDF.AutoSize = True
        Me.cbMailPDF.Enabled = False
        Me.cbMailPDF.Location = New System.Drawing.Point(362, 552)
        Me.cbMailPDF.Margin = New System.Windows.Forms.Padding(4)
        Me.cbMailPDF.Name = "cbMailPDF"
        Me.cbMailPDF.Size = New System.Drawing.Size(351, 17)
        Me.cbMailPDF.TabIndex = 9
        Me.cbMailPDF.UseVisualStyleBackColor = True
        '
        'btStartDl
        '
        Me.btStartDl.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.tlp.SetColumnSpan(Me.btStartDl, 2)
        Me.btStartDl.Location = New System.Drawing.Point(270, 620)
        Me.btStartDl.Margin = New System.Windows.Forms.Padding(4)
        Me.btStartDl.Name = "btStartDl"
        Me.btStartDl.Size = New System.Drawing.Size(177, 28)
        Me.btStartDl.TabIndex = 7
        Me.btStartDl.Tag = "40"
        Me.btStartDl.Text = "$Start"
        Me.btStartDl.UseVisualStyleBackColor = True
        '
        'SelectedDataGridViewCheckBoxColumn
        '
        Me.SelectedDataGridViewCheckBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.SelectedDataGridViewCheckBoxColumn.DataPropertyName = "Selected"
        Me.SelectedDataGridViewCheckBoxColumn.HeaderText = ""
        Me.SelectedDataGridViewCheckBoxColumn.Name = "SelectedDataGridViewCheckBoxColumn"
        Me.SelectedDataGridViewCheckBoxColumn.Width = 5
        '
        'NameDataGridViewTextBoxColumn
        '
        Me.NameDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NameDataGridViewTextBoxColumn.DataPropertyName = "Name"
        Me.NameDataGridViewTextBoxColumn.HeaderText = "Name"
        Me.NameDataGridViewTextBoxColumn.Name = "NameDataGridViewTextBoxColumn"
        Me.NameDataGridViewTextBoxColumn.ReadOnly = True
        '
        'SerialDataGridViewTextBoxColumn
        '
        Me.SerialDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.SerialDataGridViewTextBoxColumn.DataPropertyName = "Serial"
        Me.SerialDataGridViewTextBoxColumn.HeaderText = "Serial"
        Me.SerialDataGridViewTextBoxColumn.Name = "SerialDataGridViewTextBoxColumn"
        Me.SerialDataGridViewTextBoxColumn.ReadOnly = True
        '
        'StatusDataGridViewTextBoxColumn
        '
        Me.StatusDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.StatusDataGridViewTextBoxColumn.DataPropertyName = "Status"
        Me.StatusDataGridViewTextBoxColumn.HeaderText = "Status"
        Me.StatusDataGridViewTextBoxColumn.Name = "StatusDataGridViewTextBoxColumn"
        Me.StatusDataGridViewTextBoxColumn.ReadOnly = True
        '
        'ProgressDataGridViewTextBoxColumn
        '
        Me.ProgressDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ProgressDataGridViewTextBoxColumn.DataPropertyName = "Progress"
        Me.ProgressDataGridViewTextBoxColumn.HeaderText = "Progress"
        Me.ProgressDataGridViewTextBoxColumn.Name = "ProgressDataGridViewTextBoxColumn"
        Me.ProgressDataGridViewTextBoxColumn.ReadOnly = True
        Me.ProgressDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ProgressDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'frmDownloadManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(755, 684)
        Me.Controls.Add(Me.tlp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmDownloadManager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "1"
        Me.Text = "frmDownloadManager"
        CType(Me.dgvDevSel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DownloadManagerSelectItemBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlp.ResumeLayout(False)
        Me.tlp.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvDevSel As System.Windows.Forms.DataGridView
    Friend WithEvents lblDevSelTitle As System.Windows.Forms.Label
    Friend WithEvents DownloadManagerSelectItemBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents NameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewProgressColumn1 As HW4.DataGridViewProgressColumn
    Friend WithEvents tlp As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbDownloadPath As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbMode As System.Windows.Forms.ComboBox
    Friend WithEvents btStartDl As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cbDelAfter As System.Windows.Forms.CheckBox
    Friend WithEvents cbRestartAfter As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cbCreatePDF As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tbMailAddresses As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cbMailPDF As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SelectedDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents NameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SerialDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StatusDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProgressDataGridViewTextBoxColumn As HW4.DataGridViewProgressColumn
End Class
