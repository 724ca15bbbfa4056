<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctrlRoomLayoutTextLabelSettings
    Inherits System.Windows.Forms.UserControl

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
        Me.lblText = New System.Windows.Forms.Label
        Me.txtText = New System.Windows.Forms.TextBox
        Me.lblFontSize = New System.Windows.Forms.Label
        Me.nudFontSize = New System.Windows.Forms.NumericUpDown
        Me.btnForeColor = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblText
        '
        Me.lblText.Location = New System.Drawing.Point(8, 8)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(220, 16)
        Me.lblText.TabIndex = 0
        Me.lblText.Text = "$Text"
        '
        'txtText
        '
        Me.txtText.Location = New System.Drawing.Point(8, 26)
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(220, 20)
        Me.txtText.TabIndex = 1
        '
        'lblFontSize
        '
        Me.lblFontSize.Location = New System.Drawing.Point(8, 57)
        Me.lblFontSize.Name = "lblFontSize"
        Me.lblFontSize.Size = New System.Drawing.Size(140, 16)
        Me.lblFontSize.TabIndex = 2
        Me.lblFontSize.Text = "$Schriftgrösse"
        '
        'nudFontSize
        '
        Me.nudFontSize.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudFontSize.Maximum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.nudFontSize.Value = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudFontSize.Location = New System.Drawing.Point(168, 54)
        Me.nudFontSize.Name = "nudFontSize"
        Me.nudFontSize.Size = New System.Drawing.Size(60, 20)
        Me.nudFontSize.TabIndex = 3
        '
        'btnForeColor
        '
        Me.btnForeColor.Location = New System.Drawing.Point(8, 82)
        Me.btnForeColor.Name = "btnForeColor"
        Me.btnForeColor.Size = New System.Drawing.Size(220, 23)
        Me.btnForeColor.TabIndex = 4
        Me.btnForeColor.Text = "$Schriftfarbe"
        '
        'Button1
        '
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.Location = New System.Drawing.Point(138, 114)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(90, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "$Schliessen"
        '
        'uctrlRoomLayoutTextLabelSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Size = New System.Drawing.Size(236, 144)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnForeColor)
        Me.Controls.Add(Me.nudFontSize)
        Me.Controls.Add(Me.lblFontSize)
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.lblText)
        Me.Name = "uctrlRoomLayoutTextLabelSettings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents lblFontSize As System.Windows.Forms.Label
    Friend WithEvents nudFontSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnForeColor As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
