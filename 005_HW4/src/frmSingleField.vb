''' <summary>
''' Presents a fixed, designer-defined list of checkable fields and converts between their checked
''' states and a Boolean array. The array has one more slot than the list: index 14 has no list
''' item, so InitConfig reads the array into the items around that slot and GetConfig writes it back
''' the same way, with slot 14 always True. The constructors load captions from the language file,
''' and users without the OpenOptions right cannot confirm with OK. Errors in every init step are
''' logged through Var.Event_Logg rather than thrown, so the form still opens.
''' </summary>
Public Class frmSingleField

#Region "Init"
    ''' <summary>
    ''' ConfigData needs at least Items.Count + 1 elements, because InitConfig reads up to index
    ''' Items.Count.
    ''' </summary>
    Public Sub New(ByVal ConfigData As Boolean())
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        ' language
        InitLanguage()
        ' init tooltip
        InitToolTip()
        ' config
        InitConfig(ConfigData)

        ' Without the OpenOptions right the dialog can only be left through Cancel or closing, so
        ' callers never see DialogResult.OK.
        If Var.meRight(Var.eUserRights.OpenOptions) = False Then
            Me.BtnOK.Enabled = False
        End If

        lvFields.HeaderStyle = ColumnHeaderStyle.None
    End Sub

    ''' <summary>
    ''' This constructor skips the tooltip and InitConfig, so the checkboxes keep their designer
    ''' states.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        ' language
        InitLanguage()

        If Var.meRight(Var.eUserRights.OpenOptions) = False Then
            Me.BtnOK.Enabled = False
        End If

        lvFields.HeaderStyle = ColumnHeaderStyle.None
    End Sub

    Private Sub InitLanguage()
        Try
            Me.Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000020")

            lvFields.Columns.Item(0).Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000021")

            BtnOK.Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000022")
            BtnCancel.Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000023")

            ' The item indexes assume at least 19 designer items; a missing item throws, is
            ' logged, and the remaining captions keep their designer text.
            lvFields.Items(0).Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000000")
            lvFields.Items(1).Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000001")
            lvFields.Items(2).Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000002")
            lvFields.Items(3).Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000003")
            lvFields.Items(4).Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000004")
            lvFields.Items(5).Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000005")
            lvFields.Items(6).Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000006")
            lvFields.Items(7).Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000007")
            lvFields.Items(8).Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000008")
            lvFields.Items(9).Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000009")
            lvFields.Items(10).Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000010")

            lvFields.Items(11).Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000011")
            lvFields.Items(12).Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000012")
            lvFields.Items(13).Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000013")
            ' The keys here skip "000014".
            lvFields.Items(14).Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000015")
            lvFields.Items(15).Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000016")
            lvFields.Items(16).Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000017")
            lvFields.Items(17).Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000018")
            lvFields.Items(18).Text = Var.INI.ReadLanguageFile("[form.frmSingleField]", "000019")

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub InitToolTip()
        Try
            ' Format(Val(24), "000000") yields the six-digit key "000024", matching the literal
            ' keys used in InitLanguage.
            Dim Value1 As String = Var.INI.ReadLanguageFile("[form.frmSingleField]", Format(Val(24), "000000"))
            Dim Value2 As String = Var.INI.ReadLanguageFile("[form.frmSingleField]", Format(Val(25), "000000"))
            Dim Value3 As String = Var.INI.ReadLanguageFile("[form.frmSingleField]", Format(Val(26), "000000"))
            Dim Value4 As String = Var.INI.ReadLanguageFile("[form.frmSingleField]", Format(Val(27), "000000"))
            Dim Value5 As String = Var.INI.ReadLanguageFile("[form.frmSingleField]", Format(Val(28), "000000"))
            Dim ALL As String = Value1 & vbNewLine & Value2 & vbNewLine & Value3 & vbNewLine & Value4 & vbNewLine & Value5

            lvFields.ShowItemToolTips = True
            ' The five texts become a multi-line tooltip on item 2 only.
            lvFields.Items(2).ToolTipText = ALL
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub InitConfig(ByRef Data As Boolean())
        Try
            ' The upper bound includes Items.Count, so with 19 items x runs 0..19: Data(13) goes
            ' to item 13, Data(14) is skipped, and Data(15) goes to item 14 up to Data(19) for
            ' item 18.
            For x = 0 To lvFields.Items.Count
                Select Case x
                    Case 14
                    Case Else
                        Dim y = x
                        If y > 14 Then y = y - 1
                        lvFields.Items(y).Checked = Data(x)
                End Select
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Public Sub GetConfig(ByRef Data As Boolean())
        Try
            ' ReDim with upper bound Items.Count creates Count + 1 elements, and because Data is
            ' ByRef the caller's variable receives this new array.
            ReDim Data(lvFields.Items.Count)
            ' Slot 14 has no item, so it is always returned as True.
            Data(14) = True
            For x = 0 To lvFields.Items.Count - 1
                Dim y = x
                ' This is the inverse of InitConfig's shift: item 14 goes to Data(15) and item 18
                ' goes to Data(19).
                If x >= 14 Then y = y + 1
                Data(y) = lvFields.Items(x).Checked
            Next

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "OK/Cancel"
    Private Sub BtnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' Setting DialogResult before Close lets the ShowDialog caller see which button ended the
        ' dialog.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub BtnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub
#End Region

End Class
