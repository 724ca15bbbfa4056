Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmModem
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmModem))
        Me.cbComPort = New System.Windows.Forms.ComboBox
        Me.lblComPort = New System.Windows.Forms.Label
        Me.txtNumber = New System.Windows.Forms.TextBox
        Me.lblNumber = New System.Windows.Forms.Label
        Me.btOK = New System.Windows.Forms.Button
        Me.btCancel = New System.Windows.Forms.Button
        Me.lblStatus = New System.Windows.Forms.Label
        Me.btDisconnect = New System.Windows.Forms.Button
        Me.btnOption = New System.Windows.Forms.Button
        Me.lblInfo = New System.Windows.Forms.Label
        Me.btnConfig = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cbComPort
        '
        Me.cbComPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbComPort.Location = New System.Drawing.Point(128, 24)
        Me.cbComPort.Name = "cbComPort"
        Me.cbComPort.Size = New System.Drawing.Size(72, 21)
        Me.cbComPort.TabIndex = 0
        '
        'lblComPort
        '
        Me.lblComPort.Location = New System.Drawing.Point(16, 24)
        Me.lblComPort.Name = "lblComPort"
        Me.lblComPort.Size = New System.Drawing.Size(100, 18)
        Me.lblComPort.TabIndex = 1
        Me.lblComPort.Text = "$Comport"
        '
        'txtNumber
        '
        Me.txtNumber.Location = New System.Drawing.Point(128, 55)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(104, 20)
        Me.txtNumber.TabIndex = 2
        Me.txtNumber.Text = ""
        '
        'lblNumber
        '
        Me.lblNumber.Location = New System.Drawing.Point(16, 56)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Size = New System.Drawing.Size(100, 18)
        Me.lblNumber.TabIndex = 3
        Me.lblNumber.Text = "$Nummer"
        '
        'btOK
        '
        Me.btOK.Location = New System.Drawing.Point(16, 136)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(96, 24)
        Me.btOK.TabIndex = 4
        Me.btOK.Text = "$Wählen"
        '
        'btCancel
        '
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.Location = New System.Drawing.Point(176, 136)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(96, 24)
        Me.btCancel.TabIndex = 5
        Me.btCancel.Text = "$Abbrechen"
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(16, 96)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(256, 20)
        Me.lblStatus.TabIndex = 6
        Me.lblStatus.Text = "$Status"
        '
        'btDisconnect
        '
        Me.btDisconnect.Location = New System.Drawing.Point(64, 8)
        Me.btDisconnect.Name = "btDisconnect"
        Me.btDisconnect.Size = New System.Drawing.Size(176, 24)
        Me.btDisconnect.TabIndex = 7
        Me.btDisconnect.Text = "$Verbindung beenden"
        Me.btDisconnect.Visible = False
        '
        'btnOption
        '
        Me.btnOption.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOption.Location = New System.Drawing.Point(16, 168)
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Size = New System.Drawing.Size(96, 24)
        Me.btnOption.TabIndex = 8
        Me.btnOption.Text = "$Optionen >>"
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(8, 208)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(280, 104)
        Me.lblInfo.TabIndex = 9
        Me.lblInfo.Text = "$Wichtig: Das entfernte Modem muss vor der ersten Inbetriebnahme auf eine Baudrat" & _
            "e von 57600 Baud konfiguriert werden damit es mit dem Brasatra Messgerät kommuni" & _
            "zieren kann. Dazu das Modem am PC anschliessen, das korrekte Comport angeben un" & _
            "d den Button ""Modem konfigurieren"" drücken "
        '
        'btnConfig
        '
        Me.btnConfig.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnConfig.Location = New System.Drawing.Point(48, 320)
        Me.btnConfig.Name = "btnConfig"
        Me.btnConfig.Size = New System.Drawing.Size(184, 24)
        Me.btnConfig.TabIndex = 10
        Me.btnConfig.Text = "$Modem konfigurieren"
        '
        'frmModem
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btCancel
        Me.ClientSize = New System.Drawing.Size(288, 349)
        Me.Controls.Add(Me.btnConfig)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.btnOption)
        Me.Controls.Add(Me.btDisconnect)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.lblNumber)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.lblComPort)
        Me.Controls.Add(Me.cbComPort)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmModem"
        Me.ShowInTaskbar = False
        Me.Text = "$Verbindung über Modem"
        Me.ResumeLayout(False)

    End Sub
#End Region
	
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If

        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cbComPort As System.Windows.Forms.ComboBox
    Friend WithEvents lblComPort As System.Windows.Forms.Label
    Friend WithEvents txtNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblNumber As System.Windows.Forms.Label
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btDisconnect As System.Windows.Forms.Button
    Friend WithEvents btnOption As System.Windows.Forms.Button
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents btnConfig As System.Windows.Forms.Button
End Class
