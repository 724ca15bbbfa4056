<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRS485Search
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbMaster = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cbAddrMode = New System.Windows.Forms.ComboBox
        Me.lblStartTitle = New System.Windows.Forms.Label
        Me.btSearch = New System.Windows.Forms.Button
        Me.numStart = New System.Windows.Forms.NumericUpDown
        Me.numStop = New System.Windows.Forms.NumericUpDown
        Me.lblStopTitle = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.numStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numStop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cbMaster, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cbAddrMode, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblStartTitle, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btSearch, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.numStart, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.numStop, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblStopTitle, 0, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(392, 146)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(178, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = "2"
        Me.Label1.Text = "$Master"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbMaster
        '
        Me.cbMaster.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbMaster.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMaster.FormattingEnabled = True
        Me.cbMaster.Location = New System.Drawing.Point(199, 4)
        Me.cbMaster.Name = "cbMaster"
        Me.cbMaster.Size = New System.Drawing.Size(178, 23)
        Me.cbMaster.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(178, 15)
        Me.Label2.TabIndex = 0
        Me.Label2.Tag = "3"
        Me.Label2.Text = "$Address"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbAddrMode
        '
        Me.cbAddrMode.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbAddrMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAddrMode.FormattingEnabled = True
        Me.cbAddrMode.Location = New System.Drawing.Point(199, 33)
        Me.cbAddrMode.Name = "cbAddrMode"
        Me.cbAddrMode.Size = New System.Drawing.Size(178, 23)
        Me.cbAddrMode.TabIndex = 1
        '
        'lblStartTitle
        '
        Me.lblStartTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStartTitle.AutoSize = True
        Me.lblStartTitle.Location = New System.Drawing.Point(15, 65)
        Me.lblStartTitle.Name = "lblStartTitle"
        Me.lblStartTitle.Size = New System.Drawing.Size(178, 15)
        Me.lblStartTitle.TabIndex = 0
        Me.lblStartTitle.Tag = "4"
        Me.lblStartTitle.Text = "$Start"
        Me.lblStartTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btSearch
        '
        Me.btSearch.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TableLayoutPanel1.SetColumnSpan(Me.btSearch, 2)
        Me.btSearch.Location = New System.Drawing.Point(152, 119)
        Me.btSearch.Name = "btSearch"
        Me.btSearch.Size = New System.Drawing.Size(87, 24)
        Me.btSearch.TabIndex = 3
        Me.btSearch.Tag = "30"
        Me.btSearch.Text = "$Search"
        Me.btSearch.UseVisualStyleBackColor = True
        '
        'numStart
        '
        Me.numStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.numStart.Location = New System.Drawing.Point(199, 62)
        Me.numStart.Maximum = New Decimal(New Integer() {64, 0, 0, 0})
        Me.numStart.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numStart.Name = "numStart"
        Me.numStart.Size = New System.Drawing.Size(178, 21)
        Me.numStart.TabIndex = 4
        Me.numStart.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'numStop
        '
        Me.numStop.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.numStop.Location = New System.Drawing.Point(199, 91)
        Me.numStop.Maximum = New Decimal(New Integer() {64, 0, 0, 0})
        Me.numStop.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numStop.Name = "numStop"
        Me.numStop.Size = New System.Drawing.Size(178, 21)
        Me.numStop.TabIndex = 4
        Me.numStop.Value = New Decimal(New Integer() {64, 0, 0, 0})
        '
        'lblStopTitle
        '
        Me.lblStopTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStopTitle.AutoSize = True
        Me.lblStopTitle.Location = New System.Drawing.Point(15, 94)
        Me.lblStopTitle.Name = "lblStopTitle"
        Me.lblStopTitle.Size = New System.Drawing.Size(178, 15)
        Me.lblStopTitle.TabIndex = 0
        Me.lblStopTitle.Tag = "5"
        Me.lblStopTitle.Text = "$Stop"
        Me.lblStopTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmRS485Search
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(392, 146)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Arial", 8.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRS485Search"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "1"
        Me.Text = "frmRS485Search"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.numStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numStop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbMaster As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbAddrMode As System.Windows.Forms.ComboBox
    Friend WithEvents lblStartTitle As System.Windows.Forms.Label
    Friend WithEvents lblStopTitle As System.Windows.Forms.Label
    Friend WithEvents btSearch As System.Windows.Forms.Button
    Friend WithEvents numStart As System.Windows.Forms.NumericUpDown
    Friend WithEvents numStop As System.Windows.Forms.NumericUpDown
End Class
