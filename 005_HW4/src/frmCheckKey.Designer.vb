<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCheckKey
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
        Me.LblName = New System.Windows.Forms.Label
        Me.TxBName = New System.Windows.Forms.TextBox
        Me.LblPW = New System.Windows.Forms.Label
        Me.TxBPW = New System.Windows.Forms.TextBox
        Me.BtnOK = New System.Windows.Forms.Button
        Me.BtnC = New System.Windows.Forms.Button
        Me.lblError = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'LblName
        '
        Me.LblName.ForeColor = System.Drawing.Color.Navy
        Me.LblName.Location = New System.Drawing.Point(12, 15)
        Me.LblName.Name = "LblName"
        Me.LblName.Size = New System.Drawing.Size(110, 16)
        Me.LblName.TabIndex = 4
        Me.LblName.Text = "$Benutzer Name"
        '
        'TxBName
        '
        Me.TxBName.Location = New System.Drawing.Point(128, 12)
        Me.TxBName.Name = "TxBName"
        Me.TxBName.Size = New System.Drawing.Size(180, 20)
        Me.TxBName.TabIndex = 0
        '
        'LblPW
        '
        Me.LblPW.ForeColor = System.Drawing.Color.Navy
        Me.LblPW.Location = New System.Drawing.Point(12, 43)
        Me.LblPW.Name = "LblPW"
        Me.LblPW.Size = New System.Drawing.Size(110, 16)
        Me.LblPW.TabIndex = 5
        Me.LblPW.Text = "$Passwort"
        '
        'TxBPW
        '
        Me.TxBPW.Location = New System.Drawing.Point(128, 40)
        Me.TxBPW.Name = "TxBPW"
        Me.TxBPW.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxBPW.Size = New System.Drawing.Size(180, 20)
        Me.TxBPW.TabIndex = 1
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(128, 92)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(86, 23)
        Me.BtnOK.TabIndex = 2
        Me.BtnOK.Text = "$OK"
        '
        'BtnC
        '
        Me.BtnC.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnC.Location = New System.Drawing.Point(222, 92)
        Me.BtnC.Name = "BtnC"
        Me.BtnC.Size = New System.Drawing.Size(86, 23)
        Me.BtnC.TabIndex = 3
        Me.BtnC.Text = "$abbrechen"
        '
        'lblError
        '
        Me.lblError.ForeColor = System.Drawing.Color.Red
        Me.lblError.Location = New System.Drawing.Point(12, 68)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(296, 16)
        Me.lblError.TabIndex = 6
        '
        'frmCheckKey
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnC
        Me.ClientSize = New System.Drawing.Size(320, 127)
        Me.Controls.Add(Me.lblError)
        Me.Controls.Add(Me.BtnC)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.TxBPW)
        Me.Controls.Add(Me.LblPW)
        Me.Controls.Add(Me.TxBName)
        Me.Controls.Add(Me.LblName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCheckKey"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "HW4"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblName As System.Windows.Forms.Label
    Friend WithEvents TxBName As System.Windows.Forms.TextBox
    Friend WithEvents LblPW As System.Windows.Forms.Label
    Friend WithEvents TxBPW As System.Windows.Forms.TextBox
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnC As System.Windows.Forms.Button
    Friend WithEvents lblError As System.Windows.Forms.Label
End Class
