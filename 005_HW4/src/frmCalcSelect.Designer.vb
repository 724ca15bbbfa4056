<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalcSelect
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
        Me.lblCalc = New System.Windows.Forms.Label
        Me.cbCalc = New System.Windows.Forms.ComboBox
        Me.lblPressure = New System.Windows.Forms.Label
        Me.txtPressure = New System.Windows.Forms.TextBox
        Me.lblPressureUnit = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblCalc
        '
        Me.lblCalc.Location = New System.Drawing.Point(12, 15)
        Me.lblCalc.Name = "lblCalc"
        Me.lblCalc.Size = New System.Drawing.Size(110, 16)
        Me.lblCalc.TabIndex = 0
        Me.lblCalc.Text = "$Berechnung"
        '
        'cbCalc
        '
        Me.cbCalc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCalc.Location = New System.Drawing.Point(128, 12)
        Me.cbCalc.Name = "cbCalc"
        Me.cbCalc.Size = New System.Drawing.Size(200, 21)
        Me.cbCalc.TabIndex = 1
        '
        'lblPressure
        '
        Me.lblPressure.Location = New System.Drawing.Point(12, 43)
        Me.lblPressure.Name = "lblPressure"
        Me.lblPressure.Size = New System.Drawing.Size(110, 16)
        Me.lblPressure.TabIndex = 2
        Me.lblPressure.Text = "$Druck"
        '
        'txtPressure
        '
        Me.txtPressure.Location = New System.Drawing.Point(128, 40)
        Me.txtPressure.Name = "txtPressure"
        Me.txtPressure.Size = New System.Drawing.Size(100, 20)
        Me.txtPressure.TabIndex = 3
        '
        'lblPressureUnit
        '
        Me.lblPressureUnit.Location = New System.Drawing.Point(234, 43)
        Me.lblPressureUnit.Name = "lblPressureUnit"
        Me.lblPressureUnit.Size = New System.Drawing.Size(94, 16)
        Me.lblPressureUnit.TabIndex = 4
        Me.lblPressureUnit.Text = "hPa"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(140, 72)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 23)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "$OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(238, 72)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "$Abbrechen"
        '
        'frmCalcSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(340, 107)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblPressureUnit)
        Me.Controls.Add(Me.txtPressure)
        Me.Controls.Add(Me.lblPressure)
        Me.Controls.Add(Me.cbCalc)
        Me.Controls.Add(Me.lblCalc)
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "$Berechnung hinzufügen"
        Me.Name = "frmCalcSelect"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCalc As System.Windows.Forms.Label
    Friend WithEvents cbCalc As System.Windows.Forms.ComboBox
    Friend WithEvents lblPressure As System.Windows.Forms.Label
    Friend WithEvents txtPressure As System.Windows.Forms.TextBox
    Friend WithEvents lblPressureUnit As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
