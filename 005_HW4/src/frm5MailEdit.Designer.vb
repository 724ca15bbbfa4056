<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm5MailEdit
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
        Me.lblMail1 = New System.Windows.Forms.Label
        Me.txtMail1 = New System.Windows.Forms.TextBox
        Me.lblMail2 = New System.Windows.Forms.Label
        Me.txtMail2 = New System.Windows.Forms.TextBox
        Me.lblMail3 = New System.Windows.Forms.Label
        Me.txtMail3 = New System.Windows.Forms.TextBox
        Me.lblMail4 = New System.Windows.Forms.Label
        Me.txtMail4 = New System.Windows.Forms.TextBox
        Me.lblMail5 = New System.Windows.Forms.Label
        Me.txtMail5 = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblMail1
        '
        Me.lblMail1.Location = New System.Drawing.Point(12, 15)
        Me.lblMail1.Name = "lblMail1"
        Me.lblMail1.Size = New System.Drawing.Size(90, 16)
        Me.lblMail1.TabIndex = 11
        Me.lblMail1.Text = "$Empfänger 1"
        '
        'txtMail1
        '
        Me.txtMail1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMail1.Location = New System.Drawing.Point(108, 12)
        Me.txtMail1.Name = "txtMail1"
        Me.txtMail1.Size = New System.Drawing.Size(280, 20)
        Me.txtMail1.TabIndex = 0
        '
        'lblMail2
        '
        Me.lblMail2.Location = New System.Drawing.Point(12, 43)
        Me.lblMail2.Name = "lblMail2"
        Me.lblMail2.Size = New System.Drawing.Size(90, 16)
        Me.lblMail2.TabIndex = 12
        Me.lblMail2.Text = "$Empfänger 2"
        '
        'txtMail2
        '
        Me.txtMail2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMail2.Location = New System.Drawing.Point(108, 40)
        Me.txtMail2.Name = "txtMail2"
        Me.txtMail2.Size = New System.Drawing.Size(280, 20)
        Me.txtMail2.TabIndex = 1
        '
        'lblMail3
        '
        Me.lblMail3.Location = New System.Drawing.Point(12, 71)
        Me.lblMail3.Name = "lblMail3"
        Me.lblMail3.Size = New System.Drawing.Size(90, 16)
        Me.lblMail3.TabIndex = 13
        Me.lblMail3.Text = "$Empfänger 3"
        '
        'txtMail3
        '
        Me.txtMail3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMail3.Location = New System.Drawing.Point(108, 68)
        Me.txtMail3.Name = "txtMail3"
        Me.txtMail3.Size = New System.Drawing.Size(280, 20)
        Me.txtMail3.TabIndex = 2
        '
        'lblMail4
        '
        Me.lblMail4.Location = New System.Drawing.Point(12, 99)
        Me.lblMail4.Name = "lblMail4"
        Me.lblMail4.Size = New System.Drawing.Size(90, 16)
        Me.lblMail4.TabIndex = 14
        Me.lblMail4.Text = "$Empfänger 4"
        '
        'txtMail4
        '
        Me.txtMail4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMail4.Location = New System.Drawing.Point(108, 96)
        Me.txtMail4.Name = "txtMail4"
        Me.txtMail4.Size = New System.Drawing.Size(280, 20)
        Me.txtMail4.TabIndex = 3
        '
        'lblMail5
        '
        Me.lblMail5.Location = New System.Drawing.Point(12, 127)
        Me.lblMail5.Name = "lblMail5"
        Me.lblMail5.Size = New System.Drawing.Size(90, 16)
        Me.lblMail5.TabIndex = 15
        Me.lblMail5.Text = "$Empfänger 5"
        '
        'txtMail5
        '
        Me.txtMail5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMail5.Location = New System.Drawing.Point(108, 124)
        Me.txtMail5.Name = "txtMail5"
        Me.txtMail5.Size = New System.Drawing.Size(280, 20)
        Me.txtMail5.TabIndex = 4
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(212, 160)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(85, 23)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "$OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(303, 160)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(85, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "$Abbrechen"
        '
        'frm5MailEdit
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(400, 195)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtMail1)
        Me.Controls.Add(Me.lblMail1)
        Me.Controls.Add(Me.txtMail2)
        Me.Controls.Add(Me.lblMail2)
        Me.Controls.Add(Me.txtMail3)
        Me.Controls.Add(Me.lblMail3)
        Me.Controls.Add(Me.txtMail4)
        Me.Controls.Add(Me.lblMail4)
        Me.Controls.Add(Me.txtMail5)
        Me.Controls.Add(Me.lblMail5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm5MailEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "$E-Mail Empfänger"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMail1 As System.Windows.Forms.Label
    Friend WithEvents txtMail1 As System.Windows.Forms.TextBox
    Friend WithEvents lblMail2 As System.Windows.Forms.Label
    Friend WithEvents txtMail2 As System.Windows.Forms.TextBox
    Friend WithEvents lblMail3 As System.Windows.Forms.Label
    Friend WithEvents txtMail3 As System.Windows.Forms.TextBox
    Friend WithEvents lblMail4 As System.Windows.Forms.Label
    Friend WithEvents txtMail4 As System.Windows.Forms.TextBox
    Friend WithEvents lblMail5 As System.Windows.Forms.Label
    Friend WithEvents txtMail5 As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
