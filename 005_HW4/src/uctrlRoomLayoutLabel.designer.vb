<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctrlRoomLayoutLabel
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.Label5 = New System.Windows.Forms.Label
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmDevice = New System.Windows.Forms.ToolStripMenuItem
        Me.cmDeviceProperties = New System.Windows.Forms.ToolStripMenuItem
        Me.cmDeviceLogg = New System.Windows.Forms.ToolStripMenuItem
        Me.cmDeviceDownload = New System.Windows.Forms.ToolStripMenuItem
        Me.cmDeviceAdjust = New System.Windows.Forms.ToolStripMenuItem
        Me.cmProbe = New System.Windows.Forms.ToolStripMenuItem
        Me.cmProbeProperties = New System.Windows.Forms.ToolStripMenuItem
        Me.cmProbeLogg = New System.Windows.Forms.ToolStripMenuItem
        Me.cmProbeAdjust = New System.Windows.Forms.ToolStripMenuItem
        Me.EinstellungenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PositionFixierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label6 = New System.Windows.Forms.Label
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "{Name}"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 14)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "{SerialNumber}"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 14)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "{Humi}"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 14)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "{Temp}"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel1.Controls.Add(Me.Label6)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label1)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label2)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label3)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label4)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label5)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(131, 101)
        Me.FlowLayoutPanel1.TabIndex = 4
        Me.FlowLayoutPanel1.WrapContents = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 70)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 14)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "{Calc}"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmDevice, Me.cmProbe, Me.EinstellungenToolStripMenuItem, Me.PositionFixierenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(170, 92)
        '
        'cmDevice
        '
        Me.cmDevice.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmDeviceProperties, Me.cmDeviceLogg, Me.cmDeviceDownload, Me.cmDeviceAdjust})
        Me.cmDevice.Name = "cmDevice"
        Me.cmDevice.Size = New System.Drawing.Size(169, 22)
        Me.cmDevice.Tag = "40"
        Me.cmDevice.Text = "$Gerät"
        '
        'cmDeviceProperties
        '
        Me.cmDeviceProperties.Name = "cmDeviceProperties"
        Me.cmDeviceProperties.Size = New System.Drawing.Size(169, 22)
        Me.cmDeviceProperties.Tag = "50"
        Me.cmDeviceProperties.Text = "$Geräte Manager"
        '
        'cmDeviceLogg
        '
        Me.cmDeviceLogg.Name = "cmDeviceLogg"
        Me.cmDeviceLogg.Size = New System.Drawing.Size(169, 22)
        Me.cmDeviceLogg.Tag = "51"
        Me.cmDeviceLogg.Text = "$Aufzeichnen"
        '
        'cmDeviceDownload
        '
        Me.cmDeviceDownload.Name = "cmDeviceDownload"
        Me.cmDeviceDownload.Size = New System.Drawing.Size(169, 22)
        Me.cmDeviceDownload.Tag = "52"
        Me.cmDeviceDownload.Text = "$Daten auslesen"
        '
        'cmDeviceAdjust
        '
        Me.cmDeviceAdjust.Name = "cmDeviceAdjust"
        Me.cmDeviceAdjust.Size = New System.Drawing.Size(169, 22)
        Me.cmDeviceAdjust.Tag = "53"
        Me.cmDeviceAdjust.Text = "$Justieren"
        '
        'cmProbe
        '
        Me.cmProbe.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmProbeProperties, Me.cmProbeLogg, Me.cmProbeAdjust})
        Me.cmProbe.Name = "cmProbe"
        Me.cmProbe.Size = New System.Drawing.Size(169, 22)
        Me.cmProbe.Tag = "41"
        Me.cmProbe.Text = "$Fühler"
        '
        'cmProbeProperties
        '
        Me.cmProbeProperties.Name = "cmProbeProperties"
        Me.cmProbeProperties.Size = New System.Drawing.Size(169, 22)
        Me.cmProbeProperties.Tag = "50"
        Me.cmProbeProperties.Text = "$Geräte Manager"
        '
        'cmProbeLogg
        '
        Me.cmProbeLogg.Name = "cmProbeLogg"
        Me.cmProbeLogg.Size = New System.Drawing.Size(169, 22)
        Me.cmProbeLogg.Tag = "51"
        Me.cmProbeLogg.Text = "$Aufzeichnen"
        '
        'cmProbeAdjust
        '
        Me.cmProbeAdjust.Name = "cmProbeAdjust"
        Me.cmProbeAdjust.Size = New System.Drawing.Size(169, 22)
        Me.cmProbeAdjust.Tag = "53"
        Me.cmProbeAdjust.Text = "$Justieren"
        '
        'EinstellungenToolStripMenuItem
        '
        Me.EinstellungenToolStripMenuItem.Name = "EinstellungenToolStripMenuItem"
        Me.EinstellungenToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.EinstellungenToolStripMenuItem.Tag = "42"
        Me.EinstellungenToolStripMenuItem.Text = "$Einstellungen"
        '
        'PositionFixierenToolStripMenuItem
        '
        Me.PositionFixierenToolStripMenuItem.Name = "PositionFixierenToolStripMenuItem"
        Me.PositionFixierenToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.PositionFixierenToolStripMenuItem.Tag = "43"
        Me.PositionFixierenToolStripMenuItem.Text = "$Position Fixieren"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 14)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "{LabelText}"
        '
        'uctrlRoomLayoutLabel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "uctrlRoomLayoutLabel"
        Me.Size = New System.Drawing.Size(131, 101)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents EinstellungenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PositionFixierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmDevice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmDeviceProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmDeviceLogg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmDeviceAdjust As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmProbe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmProbeProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmProbeLogg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmProbeAdjust As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmDeviceDownload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label6 As System.Windows.Forms.Label

End Class
