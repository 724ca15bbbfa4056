Partial Class uCtrlSingle
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents TabMessen As System.Windows.Forms.TabPage
    Friend WithEvents PnlReseveMessen As System.Windows.Forms.Panel
    Friend WithEvents TabSetting As System.Windows.Forms.TabPage
    Friend WithEvents TabCtrl As System.Windows.Forms.TabControl
    Friend WithEvents PnluCtrlSingle As System.Windows.Forms.Panel
    Friend WithEvents PnlMessen As System.Windows.Forms.Panel
    Friend WithEvents PnlNumeric As System.Windows.Forms.Panel
    Friend WithEvents ListRecord As System.Windows.Forms.ListView
    Friend WithEvents CmBxOnlineProb As System.Windows.Forms.ComboBox
    Protected WithEvents PnlChart As System.Windows.Forms.Panel
    Friend WithEvents Splitter_X As System.Windows.Forms.Splitter
    Friend WithEvents PnlValues As System.Windows.Forms.Panel
    Friend WithEvents PnlPiC As System.Windows.Forms.Panel
    Friend WithEvents PBoxMain As System.Windows.Forms.PictureBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ImageListTrv As System.Windows.Forms.ImageList
    Friend WithEvents LLHelp3 As System.Windows.Forms.LinkLabel
    Friend WithEvents TabOPC As System.Windows.Forms.TabPage
    Friend WithEvents PnlSetOPC As System.Windows.Forms.Panel
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    Friend WithEvents PnlOPC As System.Windows.Forms.Panel
    Friend WithEvents ViewSetup As System.Windows.Forms.TabPage
    Friend WithEvents PnlView As System.Windows.Forms.Panel
    Friend WithEvents ckbDI As System.Windows.Forms.CheckBox
    Friend WithEvents ckbProbe7 As System.Windows.Forms.CheckBox
    Friend WithEvents ckbProbe6 As System.Windows.Forms.CheckBox
    Friend WithEvents ckbProbe5 As System.Windows.Forms.CheckBox
    Friend WithEvents ckbProbe4 As System.Windows.Forms.CheckBox
    Friend WithEvents ckbProbe3 As System.Windows.Forms.CheckBox
    Friend WithEvents ckbProbe2 As System.Windows.Forms.CheckBox
    Friend WithEvents ckbProbe1 As System.Windows.Forms.CheckBox
    Friend WithEvents lblAnsicht As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ckbFormula As System.Windows.Forms.CheckBox
    Friend WithEvents ckbRelais1 As System.Windows.Forms.CheckBox
    Friend WithEvents ckbRelais2 As System.Windows.Forms.CheckBox
    Friend WithEvents ckbRelais3 As System.Windows.Forms.CheckBox
    Friend WithEvents ckbRelais4 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblAlarmSchema As System.Windows.Forms.Label
    Friend WithEvents cbAlarmSchema As System.Windows.Forms.ComboBox
End Class
