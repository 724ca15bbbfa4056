Public Class frmScaleXAxis

#Region "Konstruktor"
    Sub New()
        MyBase.New()
        InitializeComponent()

        ' Text anpassen
        Me.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "003100")
        Me.Label1.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "003101")
        Me.Label2.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "003102")
        Me.btOK.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "003103")
    End Sub
#End Region

    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        ' Setting DialogResult ends ShowDialog; the caller then reads the four pickers, with date
        ' and time held separately.
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
