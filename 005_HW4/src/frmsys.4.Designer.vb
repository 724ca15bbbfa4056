Partial Class frmsys
    Inherits MyBaseForm

    Friend WithEvents cb1kDecimalSeparator As System.Windows.Forms.ComboBox
    Friend WithEvents cb1kchardata_result As System.Windows.Forms.ComboBox

    Friend WithEvents lblDeviceLock As System.Windows.Forms.Label
    Friend WithEvents lblDeviceLockStatus As System.Windows.Forms.Label
    Friend WithEvents llDeviceLock As System.Windows.Forms.LinkLabel
End Class
