<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAwThermSetPoint
    Inherits System.Windows.Forms.Form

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
        Me.lblSetpoint = New System.Windows.Forms.Label
        Me.txtSetpoint = New System.Windows.Forms.TextBox
        Me.lblTempUnit = New System.Windows.Forms.Label
        Me.lblGuardTime = New System.Windows.Forms.Label
        Me.txtGuardTime = New System.Windows.Forms.TextBox
        Me.lblAwMode = New System.Windows.Forms.Label
        Me.cbAwMode = New System.Windows.Forms.ComboBox
        Me.lblHumiStabi = New System.Windows.Forms.Label
        Me.txtHumiStabi = New System.Windows.Forms.TextBox
        Me.lblTempStabi = New System.Windows.Forms.Label
        Me.txtTempStabi = New System.Windows.Forms.TextBox
        Me.lblTempStabiUnit = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblSetpoint
        '
        Me.lblSetpoint.Tag = "36"
        Me.lblSetpoint.Location = New System.Drawing.Point(12, 15)
        Me.lblSetpoint.Name = "lblSetpoint"
        Me.lblSetpoint.Size = New System.Drawing.Size(160, 16)
        Me.lblSetpoint.TabIndex = 0
        Me.lblSetpoint.Text = "$Sollwert"
        '
        'txtSetpoint
        '
        Me.txtSetpoint.Location = New System.Drawing.Point(178, 12)
        Me.txtSetpoint.Name = "txtSetpoint"
        Me.txtSetpoint.Size = New System.Drawing.Size(80, 20)
        Me.txtSetpoint.TabIndex = 1
        '
        'lblTempUnit
        '
        Me.lblTempUnit.Location = New System.Drawing.Point(264, 15)
        Me.lblTempUnit.Name = "lblTempUnit"
        Me.lblTempUnit.Size = New System.Drawing.Size(60, 16)
        Me.lblTempUnit.TabIndex = 2
        Me.lblTempUnit.Text = "°C"
        '
        'lblGuardTime
        '
        Me.lblGuardTime.Tag = "2003"
        Me.lblGuardTime.Location = New System.Drawing.Point(12, 43)
        Me.lblGuardTime.Name = "lblGuardTime"
        Me.lblGuardTime.Size = New System.Drawing.Size(160, 16)
        Me.lblGuardTime.TabIndex = 3
        Me.lblGuardTime.Text = "$Wartezeit"
        '
        'txtGuardTime
        '
        Me.txtGuardTime.Location = New System.Drawing.Point(178, 40)
        Me.txtGuardTime.Name = "txtGuardTime"
        Me.txtGuardTime.Size = New System.Drawing.Size(80, 20)
        Me.txtGuardTime.TabIndex = 4
        Me.txtGuardTime.Text = "00:00:00"
        '
        'lblAwMode
        '
        Me.lblAwMode.Tag = "2004"
        Me.lblAwMode.Location = New System.Drawing.Point(12, 71)
        Me.lblAwMode.Name = "lblAwMode"
        Me.lblAwMode.Size = New System.Drawing.Size(160, 16)
        Me.lblAwMode.TabIndex = 5
        Me.lblAwMode.Text = "$AW Modus"
        '
        'cbAwMode
        '
        Me.cbAwMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAwMode.Location = New System.Drawing.Point(178, 68)
        Me.cbAwMode.Name = "cbAwMode"
        Me.cbAwMode.Size = New System.Drawing.Size(146, 21)
        Me.cbAwMode.TabIndex = 6
        '
        'lblHumiStabi
        '
        Me.lblHumiStabi.Tag = "2005"
        Me.lblHumiStabi.Location = New System.Drawing.Point(12, 99)
        Me.lblHumiStabi.Name = "lblHumiStabi"
        Me.lblHumiStabi.Size = New System.Drawing.Size(160, 16)
        Me.lblHumiStabi.TabIndex = 7
        Me.lblHumiStabi.Text = "$Feuchte Stabilität"
        '
        'txtHumiStabi
        '
        Me.txtHumiStabi.Location = New System.Drawing.Point(178, 96)
        Me.txtHumiStabi.Name = "txtHumiStabi"
        Me.txtHumiStabi.Size = New System.Drawing.Size(80, 20)
        Me.txtHumiStabi.TabIndex = 8
        '
        'lblTempStabi
        '
        Me.lblTempStabi.Tag = "2006"
        Me.lblTempStabi.Location = New System.Drawing.Point(12, 127)
        Me.lblTempStabi.Name = "lblTempStabi"
        Me.lblTempStabi.Size = New System.Drawing.Size(160, 16)
        Me.lblTempStabi.TabIndex = 9
        Me.lblTempStabi.Text = "$Temperatur Stabilität"
        '
        'txtTempStabi
        '
        Me.txtTempStabi.Location = New System.Drawing.Point(178, 124)
        Me.txtTempStabi.Name = "txtTempStabi"
        Me.txtTempStabi.Size = New System.Drawing.Size(80, 20)
        Me.txtTempStabi.TabIndex = 10
        '
        'lblTempStabiUnit
        '
        Me.lblTempStabiUnit.Location = New System.Drawing.Point(264, 127)
        Me.lblTempStabiUnit.Name = "lblTempStabiUnit"
        Me.lblTempStabiUnit.Size = New System.Drawing.Size(60, 16)
        Me.lblTempStabiUnit.TabIndex = 11
        Me.lblTempStabiUnit.Text = "°C/min"
        '
        'btnOK
        '
        Me.btnOK.Tag = "2007"
        Me.btnOK.Location = New System.Drawing.Point(138, 156)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 23)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "$OK"
        '
        'btnCancel
        '
        Me.btnCancel.Tag = "21"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(234, 156)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 23)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "$Abbrechen"
        '
        'frmAwThermSetPoint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(336, 191)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblTempStabiUnit)
        Me.Controls.Add(Me.txtTempStabi)
        Me.Controls.Add(Me.lblTempStabi)
        Me.Controls.Add(Me.txtHumiStabi)
        Me.Controls.Add(Me.lblHumiStabi)
        Me.Controls.Add(Me.cbAwMode)
        Me.Controls.Add(Me.lblAwMode)
        Me.Controls.Add(Me.txtGuardTime)
        Me.Controls.Add(Me.lblGuardTime)
        Me.Controls.Add(Me.lblTempUnit)
        Me.Controls.Add(Me.txtSetpoint)
        Me.Controls.Add(Me.lblSetpoint)
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "$Sollwert"
        Me.Name = "frmAwThermSetPoint"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSetpoint As System.Windows.Forms.Label
    Friend WithEvents txtSetpoint As System.Windows.Forms.TextBox
    Friend WithEvents lblTempUnit As System.Windows.Forms.Label
    Friend WithEvents lblGuardTime As System.Windows.Forms.Label
    Friend WithEvents txtGuardTime As System.Windows.Forms.TextBox
    Friend WithEvents lblAwMode As System.Windows.Forms.Label
    Friend WithEvents cbAwMode As System.Windows.Forms.ComboBox
    Friend WithEvents lblHumiStabi As System.Windows.Forms.Label
    Friend WithEvents txtHumiStabi As System.Windows.Forms.TextBox
    Friend WithEvents lblTempStabi As System.Windows.Forms.Label
    Friend WithEvents txtTempStabi As System.Windows.Forms.TextBox
    Friend WithEvents lblTempStabiUnit As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
