<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProgrammingNT
    Inherits HW4.MyBaseForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSave = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmClose = New System.Windows.Forms.ToolStripMenuItem
        Me.dgvLogg = New System.Windows.Forms.DataGridView
        Me.colProbe = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colStart = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colStop = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colInterval = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colHumi = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.colTemp = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.colCalc = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.colNewFile = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.colText = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnRead = New System.Windows.Forms.Button
        Me.btnWrite = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.MenuStrip1.SuspendLayout()
        CType(Me.dgvLogg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(784, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'tsmFile
        '
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmOpen, Me.tsmSave, Me.tsmClose})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Size = New System.Drawing.Size(46, 20)
        Me.tsmFile.Text = "$Datei"
        '
        'tsmOpen
        '
        Me.tsmOpen.Name = "tsmOpen"
        Me.tsmOpen.Size = New System.Drawing.Size(152, 22)
        Me.tsmOpen.Text = "$Öffnen"
        '
        'tsmSave
        '
        Me.tsmSave.Name = "tsmSave"
        Me.tsmSave.Size = New System.Drawing.Size(152, 22)
        Me.tsmSave.Text = "$Speichern"
        '
        'tsmClose
        '
        Me.tsmClose.Name = "tsmClose"
        Me.tsmClose.Size = New System.Drawing.Size(152, 22)
        Me.tsmClose.Text = "$Schliessen"
        '
        'dgvLogg
        '
        Me.dgvLogg.AllowUserToAddRows = False
        Me.dgvLogg.AllowUserToDeleteRows = False
        Me.dgvLogg.AllowUserToResizeRows = False
        Me.dgvLogg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvLogg.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colProbe, Me.colStart, Me.colStop, Me.colInterval, Me.colHumi, Me.colTemp, Me.colCalc, Me.colNewFile, Me.colText})
        Me.dgvLogg.Location = New System.Drawing.Point(12, 32)
        Me.dgvLogg.Name = "dgvLogg"
        Me.dgvLogg.RowHeadersVisible = False
        Me.dgvLogg.Size = New System.Drawing.Size(760, 240)
        Me.dgvLogg.TabIndex = 1
        '
        'colProbe
        '
        Me.colProbe.HeaderText = "$Fühler"
        Me.colProbe.Name = "colProbe"
        Me.colProbe.ReadOnly = True
        Me.colProbe.Width = 50
        '
        'colStart
        '
        Me.colStart.HeaderText = "$Start"
        Me.colStart.Name = "colStart"
        Me.colStart.Width = 120
        '
        'colStop
        '
        Me.colStop.HeaderText = "$Stop"
        Me.colStop.Name = "colStop"
        Me.colStop.Width = 120
        '
        'colInterval
        '
        Me.colInterval.HeaderText = "$Intervall"
        Me.colInterval.Name = "colInterval"
        Me.colInterval.Width = 70
        '
        'colHumi
        '
        Me.colHumi.HeaderText = "$Feuchte"
        Me.colHumi.Name = "colHumi"
        Me.colHumi.Width = 55
        '
        'colTemp
        '
        Me.colTemp.HeaderText = "$Temperatur"
        Me.colTemp.Name = "colTemp"
        Me.colTemp.Width = 55
        '
        'colCalc
        '
        Me.colCalc.HeaderText = "$Berechnung"
        Me.colCalc.Name = "colCalc"
        Me.colCalc.Width = 55
        '
        'colNewFile
        '
        Me.colNewFile.HeaderText = "$Neue Datei"
        Me.colNewFile.Name = "colNewFile"
        Me.colNewFile.Width = 80
        '
        'colText
        '
        Me.colText.HeaderText = "$Beschreibung"
        Me.colText.MaxInputLength = 32
        Me.colText.Name = "colText"
        Me.colText.Width = 150
        '
        'btnRead
        '
        Me.btnRead.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRead.Location = New System.Drawing.Point(12, 282)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(100, 23)
        Me.btnRead.TabIndex = 2
        Me.btnRead.Text = "$Lesen"
        '
        'btnWrite
        '
        Me.btnWrite.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnWrite.Location = New System.Drawing.Point(118, 282)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(100, 23)
        Me.btnWrite.TabIndex = 3
        Me.btnWrite.Text = "$Programmieren"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(672, 282)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "$Abbrechen"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 314)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(784, 22)
        Me.StatusStrip1.TabIndex = 5
        '
        'lblStatus
        '
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 17)
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "PRG|*.PRG"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "PRG"
        Me.SaveFileDialog1.Filter = "PRG|*.PRG"
        '
        'frmProgrammingNT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(784, 336)
        Me.Controls.Add(Me.dgvLogg)
        Me.Controls.Add(Me.btnRead)
        Me.Controls.Add(Me.btnWrite)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimizeBox = False
        Me.Name = "frmProgrammingNT"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmProgrammingNT"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.dgvLogg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dgvLogg As System.Windows.Forms.DataGridView
    Friend WithEvents colProbe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStart As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStop As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colInterval As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colHumi As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colTemp As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colCalc As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colNewFile As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents colText As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnRead As System.Windows.Forms.Button
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
End Class
