<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewDevice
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

    Friend WithEvents cbDeviceTyp As System.Windows.Forms.ComboBox
    Friend WithEvents cbInterface As System.Windows.Forms.ComboBox
    Friend WithEvents txbPort As System.Windows.Forms.TextBox
    Friend WithEvents txbAdress As System.Windows.Forms.TextBox
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblInterface As System.Windows.Forms.Label
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents lblMaster As System.Windows.Forms.Label
    Friend WithEvents cbMasterSlave As System.Windows.Forms.ComboBox

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.    
    'Das Bearbeiten ist mit dem Code-Editor nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cbDeviceTyp = New System.Windows.Forms.ComboBox()
        Me.lblType = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblInterface = New System.Windows.Forms.Label()
        Me.cbInterface = New System.Windows.Forms.ComboBox()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.txbPort = New System.Windows.Forms.TextBox()
        Me.txbAdress = New System.Windows.Forms.TextBox()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.lblMaster = New System.Windows.Forms.Label()
        Me.cbMasterSlave = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'cbDeviceTyp
        '
        Me.cbDeviceTyp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDeviceTyp.Items.AddRange(New Object() {"HygroLog NT", "HygroFlex 2", "HygroFlex 3", "HygroPalm 2", "HygroPalm 3", "HygroLab 2", "HygroLab 3", "I3-2", "I3-3", "M3", "HygroClip DI", "HygroClip Alarm", "HygroStat MB"})
        Me.cbDeviceTyp.Location = New System.Drawing.Point(176, 24)
        Me.cbDeviceTyp.MaxDropDownItems = 25
        Me.cbDeviceTyp.Name = "cbDeviceTyp"
        Me.cbDeviceTyp.Size = New System.Drawing.Size(167, 21)
        Me.cbDeviceTyp.TabIndex = 0
        '
        'lblType
        '
        Me.lblType.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblType.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.Location = New System.Drawing.Point(16, 26)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(160, 16)
        Me.lblType.TabIndex = 1
        Me.lblType.Text = "$Geräte Typ"
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(32, 200)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(104, 23)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "$OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(228, 200)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(104, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "$Abbrechen"
        '
        'lblInterface
        '
        Me.lblInterface.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblInterface.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInterface.Location = New System.Drawing.Point(16, 58)
        Me.lblInterface.Name = "lblInterface"
        Me.lblInterface.Size = New System.Drawing.Size(160, 16)
        Me.lblInterface.TabIndex = 5
        Me.lblInterface.Text = "$Schnittstelle"
        '
        'cbInterface
        '
        Me.cbInterface.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbInterface.Items.AddRange(New Object() {"$RS232", "$USB", "$Ethernet"})
        Me.cbInterface.Location = New System.Drawing.Point(176, 56)
        Me.cbInterface.Name = "cbInterface"
        Me.cbInterface.Size = New System.Drawing.Size(167, 21)
        Me.cbInterface.TabIndex = 4
        '
        'lblPort
        '
        Me.lblPort.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblPort.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPort.Location = New System.Drawing.Point(16, 90)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(160, 16)
        Me.lblPort.TabIndex = 6
        Me.lblPort.Text = "$Port"
        '
        'txbPort
        '
        Me.txbPort.Location = New System.Drawing.Point(176, 88)
        Me.txbPort.Name = "txbPort"
        Me.txbPort.Size = New System.Drawing.Size(167, 20)
        Me.txbPort.TabIndex = 7
        Me.txbPort.Text = "COM1"
        '
        'txbAdress
        '
        Me.txbAdress.Location = New System.Drawing.Point(176, 152)
        Me.txbAdress.Name = "txbAdress"
        Me.txbAdress.Size = New System.Drawing.Size(32, 20)
        Me.txbAdress.TabIndex = 10
        Me.txbAdress.Text = "1"
        '
        'lblAddress
        '
        Me.lblAddress.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblAddress.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddress.Location = New System.Drawing.Point(16, 154)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(160, 16)
        Me.lblAddress.TabIndex = 9
        Me.lblAddress.Text = "$Adresse"
        '
        'lblMaster
        '
        Me.lblMaster.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblMaster.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaster.Location = New System.Drawing.Point(16, 122)
        Me.lblMaster.Name = "lblMaster"
        Me.lblMaster.Size = New System.Drawing.Size(160, 16)
        Me.lblMaster.TabIndex = 11
        Me.lblMaster.Text = "$RS485"
        '
        'cbMasterSlave
        '
        Me.cbMasterSlave.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMasterSlave.Items.AddRange(New Object() {"$Master", "$Slave"})
        Me.cbMasterSlave.Location = New System.Drawing.Point(176, 120)
        Me.cbMasterSlave.Name = "cbMasterSlave"
        Me.cbMasterSlave.Size = New System.Drawing.Size(167, 21)
        Me.cbMasterSlave.TabIndex = 12
        '
        'frmNewDevice
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(355, 234)
        Me.Controls.Add(Me.cbMasterSlave)
        Me.Controls.Add(Me.lblMaster)
        Me.Controls.Add(Me.txbAdress)
        Me.Controls.Add(Me.txbPort)
        Me.Controls.Add(Me.lblAddress)
        Me.Controls.Add(Me.lblPort)
        Me.Controls.Add(Me.lblInterface)
        Me.Controls.Add(Me.cbInterface)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.cbDeviceTyp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmNewDevice"
        Me.Text = "frmNewDevice"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
