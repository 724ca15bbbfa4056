<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctrlRoomLayoutSettings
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
        Me.ckbShowDescription = New System.Windows.Forms.CheckBox
        Me.ckbShowSerialnumber = New System.Windows.Forms.CheckBox
        Me.ckbShowHumi = New System.Windows.Forms.CheckBox
        Me.ckbShowTemp = New System.Windows.Forms.CheckBox
        Me.ckbShowCalc = New System.Windows.Forms.CheckBox
        Me.ckbShowLabelDescription = New System.Windows.Forms.CheckBox
        Me.txtLabelDescription = New System.Windows.Forms.TextBox
        Me.lblFontSize = New System.Windows.Forms.Label
        Me.nudFontSize = New System.Windows.Forms.NumericUpDown
        Me.btnBackColor = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ckbShowDescription
        '
        Me.ckbShowDescription.Location = New System.Drawing.Point(8, 8)
        Me.ckbShowDescription.Name = "ckbShowDescription"
        Me.ckbShowDescription.Size = New System.Drawing.Size(220, 20)
        Me.ckbShowDescription.TabIndex = 0
        Me.ckbShowDescription.Text = "$Gerätename"
        '
        'ckbShowSerialnumber
        '
        Me.ckbShowSerialnumber.Location = New System.Drawing.Point(8, 30)
        Me.ckbShowSerialnumber.Name = "ckbShowSerialnumber"
        Me.ckbShowSerialnumber.Size = New System.Drawing.Size(220, 20)
        Me.ckbShowSerialnumber.TabIndex = 1
        Me.ckbShowSerialnumber.Text = "$Seriennummer"
        '
        'ckbShowHumi
        '
        Me.ckbShowHumi.Location = New System.Drawing.Point(8, 52)
        Me.ckbShowHumi.Name = "ckbShowHumi"
        Me.ckbShowHumi.Size = New System.Drawing.Size(220, 20)
        Me.ckbShowHumi.TabIndex = 2
        Me.ckbShowHumi.Text = "$Feuchte"
        '
        'ckbShowTemp
        '
        Me.ckbShowTemp.Location = New System.Drawing.Point(8, 74)
        Me.ckbShowTemp.Name = "ckbShowTemp"
        Me.ckbShowTemp.Size = New System.Drawing.Size(220, 20)
        Me.ckbShowTemp.TabIndex = 3
        Me.ckbShowTemp.Text = "$Temperatur"
        '
        'ckbShowCalc
        '
        Me.ckbShowCalc.Location = New System.Drawing.Point(8, 96)
        Me.ckbShowCalc.Name = "ckbShowCalc"
        Me.ckbShowCalc.Size = New System.Drawing.Size(220, 20)
        Me.ckbShowCalc.TabIndex = 4
        Me.ckbShowCalc.Text = "$Berechnung"
        '
        'ckbShowLabelDescription
        '
        Me.ckbShowLabelDescription.Location = New System.Drawing.Point(8, 118)
        Me.ckbShowLabelDescription.Name = "ckbShowLabelDescription"
        Me.ckbShowLabelDescription.Size = New System.Drawing.Size(220, 20)
        Me.ckbShowLabelDescription.TabIndex = 5
        Me.ckbShowLabelDescription.Text = "$Beschreibung"
        '
        'txtLabelDescription
        '
        Me.txtLabelDescription.Location = New System.Drawing.Point(8, 140)
        Me.txtLabelDescription.Name = "txtLabelDescription"
        Me.txtLabelDescription.Size = New System.Drawing.Size(220, 20)
        Me.txtLabelDescription.TabIndex = 6
        '
        'lblFontSize
        '
        Me.lblFontSize.Location = New System.Drawing.Point(8, 171)
        Me.lblFontSize.Name = "lblFontSize"
        Me.lblFontSize.Size = New System.Drawing.Size(140, 16)
        Me.lblFontSize.TabIndex = 7
        Me.lblFontSize.Text = "$Schriftgrösse"
        '
        'nudFontSize
        '
        Me.nudFontSize.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudFontSize.Maximum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.nudFontSize.Value = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudFontSize.Location = New System.Drawing.Point(168, 168)
        Me.nudFontSize.Name = "nudFontSize"
        Me.nudFontSize.Size = New System.Drawing.Size(60, 20)
        Me.nudFontSize.TabIndex = 8
        '
        'btnBackColor
        '
        Me.btnBackColor.Location = New System.Drawing.Point(8, 196)
        Me.btnBackColor.Name = "btnBackColor"
        Me.btnBackColor.Size = New System.Drawing.Size(220, 23)
        Me.btnBackColor.TabIndex = 9
        Me.btnBackColor.Text = "$Hintergrundfarbe"
        '
        'Button1
        '
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.Location = New System.Drawing.Point(138, 228)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(90, 23)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "$Schliessen"
        '
        'uctrlRoomLayoutSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Size = New System.Drawing.Size(236, 258)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnBackColor)
        Me.Controls.Add(Me.nudFontSize)
        Me.Controls.Add(Me.lblFontSize)
        Me.Controls.Add(Me.txtLabelDescription)
        Me.Controls.Add(Me.ckbShowLabelDescription)
        Me.Controls.Add(Me.ckbShowCalc)
        Me.Controls.Add(Me.ckbShowTemp)
        Me.Controls.Add(Me.ckbShowHumi)
        Me.Controls.Add(Me.ckbShowSerialnumber)
        Me.Controls.Add(Me.ckbShowDescription)
        Me.Name = "uctrlRoomLayoutSettings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ckbShowDescription As System.Windows.Forms.CheckBox
    Friend WithEvents ckbShowSerialnumber As System.Windows.Forms.CheckBox
    Friend WithEvents ckbShowHumi As System.Windows.Forms.CheckBox
    Friend WithEvents ckbShowTemp As System.Windows.Forms.CheckBox
    Friend WithEvents ckbShowCalc As System.Windows.Forms.CheckBox
    Friend WithEvents ckbShowLabelDescription As System.Windows.Forms.CheckBox
    Friend WithEvents txtLabelDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblFontSize As System.Windows.Forms.Label
    Friend WithEvents nudFontSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnBackColor As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
