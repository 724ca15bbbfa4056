<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalibReportSettings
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
        Me.rbBeforeAdjust = New System.Windows.Forms.RadioButton
        Me.rbAfterAdjust = New System.Windows.Forms.RadioButton
        Me.ckbEnableLimit = New System.Windows.Forms.CheckBox
        Me.txtLimit = New System.Windows.Forms.TextBox
        Me.ckbEnableComments = New System.Windows.Forms.CheckBox
        Me.txtComments = New System.Windows.Forms.TextBox
        Me.ckbDeleteAcquired = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'rbBeforeAdjust
        '
        Me.rbBeforeAdjust.Checked = True
        Me.rbBeforeAdjust.Location = New System.Drawing.Point(12, 12)
        Me.rbBeforeAdjust.Name = "rbBeforeAdjust"
        Me.rbBeforeAdjust.Size = New System.Drawing.Size(300, 20)
        Me.rbBeforeAdjust.TabIndex = 0
        Me.rbBeforeAdjust.Text = "$Vor Justierung"
        '
        'rbAfterAdjust
        '
        Me.rbAfterAdjust.Location = New System.Drawing.Point(12, 36)
        Me.rbAfterAdjust.Name = "rbAfterAdjust"
        Me.rbAfterAdjust.Size = New System.Drawing.Size(300, 20)
        Me.rbAfterAdjust.TabIndex = 1
        Me.rbAfterAdjust.Text = "$Nach Justierung"
        '
        'ckbEnableLimit
        '
        Me.ckbEnableLimit.Location = New System.Drawing.Point(12, 66)
        Me.ckbEnableLimit.Name = "ckbEnableLimit"
        Me.ckbEnableLimit.Size = New System.Drawing.Size(150, 20)
        Me.ckbEnableLimit.TabIndex = 2
        Me.ckbEnableLimit.Text = "$Limit"
        '
        'txtLimit
        '
        Me.txtLimit.Enabled = False
        Me.txtLimit.Location = New System.Drawing.Point(168, 65)
        Me.txtLimit.Name = "txtLimit"
        Me.txtLimit.Size = New System.Drawing.Size(80, 20)
        Me.txtLimit.TabIndex = 3
        Me.txtLimit.Text = "1.0"
        '
        'ckbEnableComments
        '
        Me.ckbEnableComments.Location = New System.Drawing.Point(12, 94)
        Me.ckbEnableComments.Name = "ckbEnableComments"
        Me.ckbEnableComments.Size = New System.Drawing.Size(300, 20)
        Me.ckbEnableComments.TabIndex = 4
        Me.ckbEnableComments.Text = "$Kommentare"
        '
        'txtComments
        '
        Me.txtComments.Enabled = False
        Me.txtComments.Multiline = True
        Me.txtComments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtComments.Location = New System.Drawing.Point(12, 118)
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(320, 80)
        Me.txtComments.TabIndex = 5
        '
        'ckbDeleteAcquired
        '
        Me.ckbDeleteAcquired.Location = New System.Drawing.Point(12, 206)
        Me.ckbDeleteAcquired.Name = "ckbDeleteAcquired"
        Me.ckbDeleteAcquired.Size = New System.Drawing.Size(320, 20)
        Me.ckbDeleteAcquired.TabIndex = 6
        Me.ckbDeleteAcquired.Text = "$Erfasste Messpunkte löschen"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(146, 236)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 23)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "$OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(242, 236)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 23)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "$Abbrechen"
        '
        'frmCalibReportSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(344, 271)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.ckbDeleteAcquired)
        Me.Controls.Add(Me.txtComments)
        Me.Controls.Add(Me.ckbEnableComments)
        Me.Controls.Add(Me.txtLimit)
        Me.Controls.Add(Me.ckbEnableLimit)
        Me.Controls.Add(Me.rbAfterAdjust)
        Me.Controls.Add(Me.rbBeforeAdjust)
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "$Kalibrierprotokoll"
        Me.Name = "frmCalibReportSettings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rbBeforeAdjust As System.Windows.Forms.RadioButton
    Friend WithEvents rbAfterAdjust As System.Windows.Forms.RadioButton
    Friend WithEvents ckbEnableLimit As System.Windows.Forms.CheckBox
    Friend WithEvents txtLimit As System.Windows.Forms.TextBox
    Friend WithEvents ckbEnableComments As System.Windows.Forms.CheckBox
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents ckbDeleteAcquired As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
