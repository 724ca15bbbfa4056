Partial Class frmAdjust
    Inherits HW4.MyBaseForm

    Friend WithEvents lbl_Hi_3 As System.Windows.Forms.Label
    Friend WithEvents lblHy_3 As System.Windows.Forms.Label
    Friend WithEvents CBxC_3 As System.Windows.Forms.CheckBox
    Friend WithEvents CBxT_3 As System.Windows.Forms.CheckBox
    Friend WithEvents CBxH_3 As System.Windows.Forms.CheckBox
    Friend WithEvents lblFName_3 As System.Windows.Forms.Label
    Friend WithEvents TxBHyT_3 As System.Windows.Forms.TextBox
    Friend WithEvents lblFConst_3 As System.Windows.Forms.Label
    Friend WithEvents GrpBF3 As System.Windows.Forms.GroupBox
    Friend WithEvents TxBHyC_3 As System.Windows.Forms.TextBox
    Friend WithEvents TxBKonst_3 As System.Windows.Forms.TextBox
    Friend WithEvents lblFjus_3_Answere As System.Windows.Forms.Label
    Friend WithEvents lblFjus_3 As System.Windows.Forms.Label
    Friend WithEvents lblFSnr_3 As System.Windows.Forms.Label
    Friend WithEvents Panel1h As System.Windows.Forms.Panel
    Friend WithEvents Lbl1h_Title As System.Windows.Forms.Label
    Friend WithEvents TrvProg As System.Windows.Forms.TreeView
    Friend WithEvents PnlMw As System.Windows.Forms.Panel
    Friend WithEvents SplitterY As System.Windows.Forms.Splitter
    Friend WithEvents GroupBoxH As System.Windows.Forms.GroupBox
    Friend WithEvents ChkRHS As System.Windows.Forms.CheckBox
    Friend WithEvents LblUnitH As System.Windows.Forms.Label
    Friend WithEvents TxtRefH As System.Windows.Forms.TextBox
    Friend WithEvents LblRefH As System.Windows.Forms.Label
    Friend WithEvents GroupBoxT As System.Windows.Forms.GroupBox
    Friend WithEvents LblUnitT As System.Windows.Forms.Label
    Friend WithEvents TxtRefT As System.Windows.Forms.TextBox
    Friend WithEvents LblRefT As System.Windows.Forms.Label
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
End Class
