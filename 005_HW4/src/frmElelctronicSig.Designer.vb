<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmElelctronicSig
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
        Me.txtUserComment = New System.Windows.Forms.TextBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK_Sig = New System.Windows.Forms.Button
        Me.lblName = New System.Windows.Forms.Label
        Me.lblDateiName = New System.Windows.Forms.Label
        Me.TxBUserT = New System.Windows.Forms.TextBox
        Me.lblUserName = New System.Windows.Forms.Label
        Me.lblPW = New System.Windows.Forms.Label
        Me.TXTUserPW = New System.Windows.Forms.TextBox
        Me.lblSoftware = New System.Windows.Forms.Label
        Me.lblData = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblSoftwareType = New System.Windows.Forms.Label
        Me.lbldataNow = New System.Windows.Forms.Label
        Me.txt_Title = New System.Windows.Forms.Label
        Me.lblError = New System.Windows.Forms.Label
        Me.lblCS_err = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'txtUserComment
        '
        Me.txtUserComment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUserComment.ForeColor = System.Drawing.Color.Gray
        Me.txtUserComment.Location = New System.Drawing.Point(12, 209)
        Me.txtUserComment.MaxLength = 1000
        Me.txtUserComment.Multiline = True
        Me.txtUserComment.Name = "txtUserComment"
        Me.txtUserComment.Size = New System.Drawing.Size(377, 142)
        Me.txtUserComment.TabIndex = 1
        Me.txtUserComment.Text = "$hier Usertext eingeben ...."
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(265, 373)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(124, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "$Abbrechen"
        '
        'btnOK_Sig
        '
        Me.btnOK_Sig.Location = New System.Drawing.Point(12, 373)
        Me.btnOK_Sig.Name = "btnOK_Sig"
        Me.btnOK_Sig.Size = New System.Drawing.Size(124, 23)
        Me.btnOK_Sig.TabIndex = 3
        Me.btnOK_Sig.Text = "$Signieren"
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.Color.Navy
        Me.lblName.Location = New System.Drawing.Point(12, 9)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(156, 16)
        Me.lblName.TabIndex = 55
        Me.lblName.Text = "$Dokumenten Name"
        '
        'lblDateiName
        '
        Me.lblDateiName.BackColor = System.Drawing.Color.Transparent
        Me.lblDateiName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateiName.ForeColor = System.Drawing.Color.Navy
        Me.lblDateiName.Location = New System.Drawing.Point(181, 9)
        Me.lblDateiName.Name = "lblDateiName"
        Me.lblDateiName.Size = New System.Drawing.Size(215, 16)
        Me.lblDateiName.TabIndex = 56
        Me.lblDateiName.Text = "$me.log"
        '
        'TxBUserT
        '
        Me.TxBUserT.Location = New System.Drawing.Point(177, 124)
        Me.TxBUserT.Name = "TxBUserT"
        Me.TxBUserT.Size = New System.Drawing.Size(212, 20)
        Me.TxBUserT.TabIndex = 57
        '
        'lblUserName
        '
        Me.lblUserName.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblUserName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserName.ForeColor = System.Drawing.Color.Navy
        Me.lblUserName.Location = New System.Drawing.Point(15, 124)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(156, 16)
        Me.lblUserName.TabIndex = 58
        Me.lblUserName.Text = "$Benutzername"
        '
        'lblPW
        '
        Me.lblPW.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblPW.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPW.ForeColor = System.Drawing.Color.Navy
        Me.lblPW.Location = New System.Drawing.Point(15, 152)
        Me.lblPW.Name = "lblPW"
        Me.lblPW.Size = New System.Drawing.Size(156, 16)
        Me.lblPW.TabIndex = 59
        Me.lblPW.Text = "$Passwort"
        '
        'TXTUserPW
        '
        Me.TXTUserPW.Location = New System.Drawing.Point(177, 152)
        Me.TXTUserPW.Name = "TXTUserPW"
        Me.TXTUserPW.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TXTUserPW.Size = New System.Drawing.Size(212, 20)
        Me.TXTUserPW.TabIndex = 60
        '
        'lblSoftware
        '
        Me.lblSoftware.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblSoftware.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSoftware.ForeColor = System.Drawing.Color.Navy
        Me.lblSoftware.Location = New System.Drawing.Point(15, 48)
        Me.lblSoftware.Name = "lblSoftware"
        Me.lblSoftware.Size = New System.Drawing.Size(156, 16)
        Me.lblSoftware.TabIndex = 61
        Me.lblSoftware.Text = "$Software"
        '
        'lblData
        '
        Me.lblData.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblData.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblData.ForeColor = System.Drawing.Color.Navy
        Me.lblData.Location = New System.Drawing.Point(15, 75)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(156, 16)
        Me.lblData.TabIndex = 62
        Me.lblData.Text = "$Datum"
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(-52, 102)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(504, 2)
        Me.Label6.TabIndex = 63
        '
        'lblSoftwareType
        '
        Me.lblSoftwareType.BackColor = System.Drawing.Color.Transparent
        Me.lblSoftwareType.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSoftwareType.ForeColor = System.Drawing.Color.Navy
        Me.lblSoftwareType.Location = New System.Drawing.Point(181, 48)
        Me.lblSoftwareType.Name = "lblSoftwareType"
        Me.lblSoftwareType.Size = New System.Drawing.Size(215, 16)
        Me.lblSoftwareType.TabIndex = 64
        Me.lblSoftwareType.Text = "$HW4 Vxx"
        '
        'lbldataNow
        '
        Me.lbldataNow.BackColor = System.Drawing.Color.Transparent
        Me.lbldataNow.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldataNow.ForeColor = System.Drawing.Color.Navy
        Me.lbldataNow.Location = New System.Drawing.Point(181, 75)
        Me.lbldataNow.Name = "lbldataNow"
        Me.lbldataNow.Size = New System.Drawing.Size(208, 16)
        Me.lbldataNow.TabIndex = 65
        Me.lbldataNow.Text = "$04.09.2006"
        '
        'txt_Title
        '
        Me.txt_Title.BackColor = System.Drawing.Color.Transparent
        Me.txt_Title.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Title.ForeColor = System.Drawing.Color.Navy
        Me.txt_Title.Location = New System.Drawing.Point(12, 190)
        Me.txt_Title.Name = "txt_Title"
        Me.txt_Title.Size = New System.Drawing.Size(215, 16)
        Me.txt_Title.TabIndex = 67
        Me.txt_Title.Text = "$Text"
        '
        'lblError
        '
        Me.lblError.AutoSize = True
        Me.lblError.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblError.ForeColor = System.Drawing.Color.Red
        Me.lblError.Location = New System.Drawing.Point(174, 176)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(83, 14)
        Me.lblError.TabIndex = 68
        Me.lblError.Text = "$Fehlermeldung"
        '
        'lblCS_err
        '
        Me.lblCS_err.BackColor = System.Drawing.Color.Transparent
        Me.lblCS_err.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCS_err.ForeColor = System.Drawing.Color.Red
        Me.lblCS_err.Location = New System.Drawing.Point(12, 25)
        Me.lblCS_err.Name = "lblCS_err"
        Me.lblCS_err.Size = New System.Drawing.Size(384, 16)
        Me.lblCS_err.TabIndex = 69
        Me.lblCS_err.Text = "$Manipuliertes Dokument kann nicht signiert werden"
        '
        'frmElelctronicSig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(401, 406)
        Me.Controls.Add(Me.lblCS_err)
        Me.Controls.Add(Me.lblError)
        Me.Controls.Add(Me.txt_Title)
        Me.Controls.Add(Me.lbldataNow)
        Me.Controls.Add(Me.lblSoftwareType)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblData)
        Me.Controls.Add(Me.lblSoftware)
        Me.Controls.Add(Me.TXTUserPW)
        Me.Controls.Add(Me.lblPW)
        Me.Controls.Add(Me.lblUserName)
        Me.Controls.Add(Me.TxBUserT)
        Me.Controls.Add(Me.lblDateiName)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK_Sig)
        Me.Controls.Add(Me.txtUserComment)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmElelctronicSig"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtUserComment As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK_Sig As System.Windows.Forms.Button
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblDateiName As System.Windows.Forms.Label
    Friend WithEvents TxBUserT As System.Windows.Forms.TextBox
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents lblPW As System.Windows.Forms.Label
    Friend WithEvents TXTUserPW As System.Windows.Forms.TextBox
    Friend WithEvents lblSoftware As System.Windows.Forms.Label
    Friend WithEvents lblData As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblSoftwareType As System.Windows.Forms.Label
    Friend WithEvents lbldataNow As System.Windows.Forms.Label
    Friend WithEvents txt_Title As System.Windows.Forms.Label
    Friend WithEvents lblError As System.Windows.Forms.Label
    Friend WithEvents lblCS_err As System.Windows.Forms.Label

End Class
