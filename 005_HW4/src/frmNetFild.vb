''' <summary>
''' Field selection of the group view: one checkbox row per field 1 to 23 of StrNetzFild, named
''' like the group view's column titles. OK writes the checks to StrNetzFild.FildVisible; the
''' caller then rebuilds the group view.
''' </summary>
Public Class frmNetFild

    Private Const FieldCount As Integer = 23

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        InitLanguage()
        InitConfig()

        ' Without the OpenOptions right the dialog still opens and cancels, but OK stays disabled.
        If Var.meRight(Var.eUserRights.OpenOptions) = False Then
            Me.BtnOK.Enabled = False
        End If
    End Sub

    Private Sub InitLanguage()
        Try
            Me.Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000020")
            BtnOK.Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000022")
            BtnCancel.Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000023")
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Row n - 1 stands for field n; its text is the group view's column title of that field.
    ''' </summary>
    Private Sub InitConfig()
        Try
            lvFields.Items.Clear()
            For n As Integer = 1 To FieldCount
                Dim item As New ListViewItem(Var.INI.ReadLanguageFile("[form.uCtrlNet]", Format(n, "000000")))
                If n < StrNetzFild.FildVisible.Length Then item.Checked = StrNetzFild.FildVisible(n)
                lvFields.Items.Add(item)
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub BtnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Try
            For n As Integer = 1 To FieldCount
                If n < StrNetzFild.FildVisible.Length Then StrNetzFild.FildVisible(n) = lvFields.Items(n - 1).Checked
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

End Class
