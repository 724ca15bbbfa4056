''' <summary>
''' Line style or thickness of one graph label of the options dialog. frmExtraMain hands the
''' values in and takes them back through the shared members, not through the instance it shows:
''' meMod 1 edits meLabelStyle (0 to 4, the styles of frmExtraMain's tooltips), meMod 2 edits
''' meThickness. Cancel leaves both as they were.
''' </summary>
Public Class frmSetGraph

    Public Shared meLabelStyle As Integer
    Public Shared meThickness As Integer
    Public Shared meMod As Integer

    Private Sub frmSetGraph_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            lbStyle.Items.Clear()
            lbStyle.Items.AddRange(New Object() {"__________ ", "__  __  __ ", ". . . . . .", "_ ._ . _ ._", "_ . . _ . ."})
            btnOK.Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000022")
            btnCancel.Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000023")
            If meMod = 2 Then
                Me.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000502")
                lbStyle.Visible = False
                nudThickness.Visible = True
                nudThickness.Value = Math.Max(nudThickness.Minimum, Math.Min(nudThickness.Maximum, meThickness))
            Else
                Me.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000500")
                nudThickness.Visible = False
                lbStyle.Visible = True
                If meLabelStyle >= 0 And meLabelStyle < lbStyle.Items.Count Then lbStyle.SelectedIndex = meLabelStyle
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If meMod = 2 Then
            meThickness = CInt(nudThickness.Value)
        ElseIf lbStyle.SelectedIndex >= 0 Then
            meLabelStyle = lbStyle.SelectedIndex
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub lbStyle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbStyle.DoubleClick
        btnOK.PerformClick()
    End Sub

End Class
