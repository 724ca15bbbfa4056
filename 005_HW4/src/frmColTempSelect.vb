''' <summary>
''' Lets the user pick one of several temperature columns; the caller fills ComboBox1 and reads
''' SelIndex after OK.
''' </summary>
Public Class frmColTempSelect

    ''' <summary>
    ''' Index of the chosen entry of ComboBox1, -1 while none is chosen.
    ''' </summary>
    Public ReadOnly Property SelIndex() As Integer
        Get
            Return ComboBox1.SelectedIndex
        End Get
    End Property

    Private Sub frmColTempSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = Var.INI.ReadLanguageFile("[form.frmColTempSelect]", "000000")
            If Me.Text = "" Then Me.Text = "$Temperatur Spalte"
            btnOK.Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000022")
            btnCancel.Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000023")
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If ComboBox1.SelectedIndex < 0 Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
