''' <summary>
''' Modal date picker dialog: the constructor starts the picker at today's date and loads the button
''' and title text from the language file. Clicking the button copies the picked value and closes
''' the dialog with OK, after which GetResult returns that value.
''' </summary>
Public Class frmDateSelect

    Private SelectedDate As Date

#Region " Constructor "


    Sub New()

        InitializeComponent()
        Me.DateTimePicker1.Value = Now.Date
        Me.Button1.Text = Var.INI.ReadLanguageFile("[HW4.Global]", "000011")
        Me.Text = Var.INI.ReadLanguageFile("[HW4.Global]", "000012")
    End Sub

#End Region

#Region " Public Functions "

    Public Function GetResult() As Date

        Return Me.SelectedDate

    End Function

#End Region

#Region " Private Functions "

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.SelectedDate = Me.DateTimePicker1.Value

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

#End Region

End Class
