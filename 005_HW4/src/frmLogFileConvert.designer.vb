<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogFileConvert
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
        Me.components = New System.ComponentModel.Container()
        Me.btConv = New System.Windows.Forms.Button()
        Me.cbMode = New System.Windows.Forms.ComboBox()
        Me.tbTargetPath = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btAdd = New System.Windows.Forms.Button()
        Me.dgvFiles = New System.Windows.Forms.DataGridView()
        Me.ConvertFileListItemBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.btSelPath = New System.Windows.Forms.Button()
        Me.FileNameOnlyDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Status = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.dgvFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ConvertFileListItemBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btConv
        '
        Me.btConv.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.btConv, 3)
        Me.btConv.Enabled = False
        Me.btConv.Location = New System.Drawing.Point(3, 387)
        Me.btConv.Name = "btConv"
        Me.btConv.Size = New System.Drawing.Size(430, 32)
        Me.btConv.TabIndex = 3
        Me.btConv.Tag = "11"
        Me.btConv.Text = "$Konvertiere"
        Me.btConv.UseVisualStyleBackColor = True
        '
        'cbMode
        '
        Me.cbMode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.cbMode, 2)
        Me.cbMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMode.FormattingEnabled = True
        Me.cbMode.Location = New System.Drawing.Point(93, 327)
        Me.cbMode.Name = "cbMode"
        Me.cbMode.Size = New System.Drawing.Size(340, 21)
        Me.cbMode.TabIndex = 2
        '
        'tbTargetPath
        '
        Me.tbTargetPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbTargetPath.Location = New System.Drawing.Point(93, 355)
        Me.tbTargetPath.Name = "tbTargetPath"
        Me.tbTargetPath.Size = New System.Drawing.Size(306, 20)
        Me.tbTargetPath.TabIndex = 3
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.cbMode, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.tbTargetPath, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btConv, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btAdd, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.dgvFiles, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btSelPath, 2, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(436, 426)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(3, 324)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 27)
        Me.Label2.TabIndex = 4
        Me.Label2.Tag = "20"
        Me.Label2.Text = "$Modus"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(3, 351)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 29)
        Me.Label3.TabIndex = 4
        Me.Label3.Tag = "21"
        Me.Label3.Text = "$Zielpfad"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btAdd
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.btAdd, 3)
        Me.btAdd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btAdd.Location = New System.Drawing.Point(3, 3)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(430, 32)
        Me.btAdd.TabIndex = 0
        Me.btAdd.Tag = "10"
        Me.btAdd.Text = "$Quelldateien hinzufügen"
        Me.btAdd.UseVisualStyleBackColor = True
        '
        'dgvFiles
        '
        Me.dgvFiles.AllowUserToAddRows = False
        Me.dgvFiles.AllowUserToResizeColumns = False
        Me.dgvFiles.AllowUserToResizeRows = False
        Me.dgvFiles.AutoGenerateColumns = False
        Me.dgvFiles.BackgroundColor = System.Drawing.Color.White
        Me.dgvFiles.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFiles.ColumnHeadersVisible = False
        Me.dgvFiles.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FileNameOnlyDataGridViewTextBoxColumn, Me.Status})
        Me.TableLayoutPanel1.SetColumnSpan(Me.dgvFiles, 3)
        Me.dgvFiles.DataSource = Me.ConvertFileListItemBindingSource
        Me.dgvFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvFiles.Location = New System.Drawing.Point(3, 41)
        Me.dgvFiles.MultiSelect = False
        Me.dgvFiles.Name = "dgvFiles"
        Me.dgvFiles.ReadOnly = True
        Me.dgvFiles.RowHeadersVisible = False
        Me.dgvFiles.RowTemplate.Height = 20
        Me.dgvFiles.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFiles.Size = New System.Drawing.Size(430, 280)
        Me.dgvFiles.TabIndex = 1
        '
        'ConvertFileListItemBindingSource
        '
        Me.ConvertFileListItemBindingSource.DataSource = GetType(frmLogFileConvert.ConvertFileListItem)
        '
        'btSelPath
        '
        Me.btSelPath.Location = New System.Drawing.Point(405, 354)
        Me.btSelPath.Name = "btSelPath"
        Me.btSelPath.Size = New System.Drawing.Size(28, 23)
        Me.btSelPath.TabIndex = 5
        Me.btSelPath.Text = "..."
        Me.btSelPath.UseVisualStyleBackColor = True
        '
        'FileNameOnlyDataGridViewTextBoxColumn
        '
        Me.FileNameOnlyDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.FileNameOnlyDataGridViewTextBoxColumn.DataPropertyName = "FileNameOnly"
        Me.FileNameOnlyDataGridViewTextBoxColumn.HeaderText = "FileNameOnly"
        Me.FileNameOnlyDataGridViewTextBoxColumn.Name = "FileNameOnlyDataGridViewTextBoxColumn"
        Me.FileNameOnlyDataGridViewTextBoxColumn.ReadOnly = True
        '
        'Status
        '
        Me.Status.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Status.DataPropertyName = "Status"
        Me.Status.HeaderText = "Status"
        Me.Status.Name = "Status"
        Me.Status.ReadOnly = True
        Me.Status.Width = 5
        '
        'frmLogFileConvert
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(436, 426)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmLogFileConvert"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "1"
        Me.Text = "frmLogFileConvert"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.dgvFiles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ConvertFileListItemBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cbMode As System.Windows.Forms.ComboBox
    Friend WithEvents tbTargetPath As System.Windows.Forms.TextBox
    Friend WithEvents btConv As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btAdd As System.Windows.Forms.Button
    Friend WithEvents dgvFiles As System.Windows.Forms.DataGridView
    Friend WithEvents ConvertFileListItemBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents btSelPath As System.Windows.Forms.Button
    Friend WithEvents FileNameOnlyDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Status As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
