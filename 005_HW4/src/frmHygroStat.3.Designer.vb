Partial Class frmHygroStat
    Inherits HW4.MyBaseForm

    Friend WithEvents DTP3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents TB1 As System.Windows.Forms.TrackBar
    Friend WithEvents LblAcc As System.Windows.Forms.Label
    Friend WithEvents LblMode As System.Windows.Forms.Label
    Friend WithEvents ChckBx3 As System.Windows.Forms.CheckBox
    Friend WithEvents LblCont As System.Windows.Forms.Label
    Friend WithEvents Lbl0 As System.Windows.Forms.Label
    Friend WithEvents Cmbx5 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbx6 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbx7 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbx8 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbx9 As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl6 As System.Windows.Forms.Label
    Friend WithEvents Lbl8 As System.Windows.Forms.Label
    Friend WithEvents Lbl9 As System.Windows.Forms.Label
    Friend WithEvents Lbl10 As System.Windows.Forms.Label
    Friend WithEvents Lbl7 As System.Windows.Forms.Label
    Friend WithEvents Lbl13 As System.Windows.Forms.Label
    Friend WithEvents Lbl21 As System.Windows.Forms.Label
    Friend WithEvents Lbl20 As System.Windows.Forms.Label
    Friend WithEvents Lbl19 As System.Windows.Forms.Label
    Friend WithEvents Lbl100 As System.Windows.Forms.Label
End Class
