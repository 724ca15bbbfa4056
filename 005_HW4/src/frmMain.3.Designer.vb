Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuItem320 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem330 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem340 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem350 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem360 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem370 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem480 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem440 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem270 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem500 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem265 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbbChartShowAlarmZone As System.Windows.Forms.ToolStripButton
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents MenuItem115 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSearchDevices As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem211 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem212 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem213 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem214 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem230 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmSearchSlaves As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmUpdateSlaves As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tbbClearChart As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuRS485 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSearchNodes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuUpdateSlaves As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpdateSlaves1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuUpdateNodes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuUpdateDevices As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents trvMenu As uCtrlDeviceGroupTreeView
    Friend WithEvents lblNewAlarm As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator

End Class
