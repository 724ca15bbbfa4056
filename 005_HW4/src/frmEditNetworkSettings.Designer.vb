<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditNetworkSettings
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblMac = New System.Windows.Forms.Label
        Me.ckbDhcp = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.txtIpAddress = New IPAddressControlLib.IPAddressControl
        Me.txtSubNetMask = New IPAddressControlLib.IPAddressControl
        Me.txtGateWay = New IPAddressControlLib.IPAddressControl
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "$MAC Adresse"
        '
        'lblMac
        '
        Me.lblMac.AutoSize = True
        Me.lblMac.Location = New System.Drawing.Point(149, 9)
        Me.lblMac.Name = "lblMac"
        Me.lblMac.Size = New System.Drawing.Size(94, 13)
        Me.lblMac.TabIndex = 1
        Me.lblMac.Text = "00-00-00-00-00-00"
        '
        'ckbDhcp
        '
        Me.ckbDhcp.AutoSize = True
        Me.ckbDhcp.Location = New System.Drawing.Point(15, 36)
        Me.ckbDhcp.Name = "ckbDhcp"
        Me.ckbDhcp.Size = New System.Drawing.Size(119, 17)
        Me.ckbDhcp.TabIndex = 2
        Me.ckbDhcp.Text = "$DHCP Verwenden"
        Me.ckbDhcp.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "$IP Adresse"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 113)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "$Subnet Mask"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 139)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "$Gateway"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(95, 186)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 9
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtIpAddress
        '
        Me.txtIpAddress.AllowInternalTab = False
        Me.txtIpAddress.AutoHeight = True
        Me.txtIpAddress.BackColor = System.Drawing.SystemColors.Window
        Me.txtIpAddress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtIpAddress.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIpAddress.Location = New System.Drawing.Point(150, 87)
        Me.txtIpAddress.Name = "txtIpAddress"
        Me.txtIpAddress.ReadOnly = False
        Me.txtIpAddress.Size = New System.Drawing.Size(108, 20)
        Me.txtIpAddress.TabIndex = 10
        Me.txtIpAddress.Text = "..."
        '
        'txtSubNetMask
        '
        Me.txtSubNetMask.AllowInternalTab = False
        Me.txtSubNetMask.AutoHeight = True
        Me.txtSubNetMask.BackColor = System.Drawing.SystemColors.Window
        Me.txtSubNetMask.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtSubNetMask.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSubNetMask.Location = New System.Drawing.Point(150, 113)
        Me.txtSubNetMask.Name = "txtSubNetMask"
        Me.txtSubNetMask.ReadOnly = False
        Me.txtSubNetMask.Size = New System.Drawing.Size(108, 20)
        Me.txtSubNetMask.TabIndex = 11
        Me.txtSubNetMask.Text = "..."
        '
        'txtGateWay
        '
        Me.txtGateWay.AllowInternalTab = False
        Me.txtGateWay.AutoHeight = True
        Me.txtGateWay.BackColor = System.Drawing.SystemColors.Window
        Me.txtGateWay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtGateWay.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGateWay.Location = New System.Drawing.Point(150, 139)
        Me.txtGateWay.Name = "txtGateWay"
        Me.txtGateWay.ReadOnly = False
        Me.txtGateWay.Size = New System.Drawing.Size(108, 20)
        Me.txtGateWay.TabIndex = 12
        Me.txtGateWay.Text = "..."
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(150, 61)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(108, 20)
        Me.txtName.TabIndex = 13
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "$Name"
        '
        'frmEditNetworkSettings
        '
        Me.AcceptButton = Me.Button1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(270, 221)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.txtGateWay)
        Me.Controls.Add(Me.txtSubNetMask)
        Me.Controls.Add(Me.txtIpAddress)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ckbDhcp)
        Me.Controls.Add(Me.lblMac)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmEditNetworkSettings"
        Me.Text = "frmEditNetworkSettings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblMac As System.Windows.Forms.Label
    Friend WithEvents ckbDhcp As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtIpAddress As IPAddressControlLib.IPAddressControl
    Friend WithEvents txtSubNetMask As IPAddressControlLib.IPAddressControl
    Friend WithEvents txtGateWay As IPAddressControlLib.IPAddressControl
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
