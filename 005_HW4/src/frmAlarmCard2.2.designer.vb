Partial Class frmAlarmCard2
    Inherits MyBaseForm

    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents lblSysTime As System.Windows.Forms.Label
End Class
