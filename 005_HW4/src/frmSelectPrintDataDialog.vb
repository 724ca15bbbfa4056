''' <summary>
''' Lets the user pick which tab pages to print. The constructor adds one check box per tab page,
''' labelled with the page's text and checked by default, and a shared check-change handler disables
''' OK whenever no box is checked. OK or Cancel sets the matching DialogResult and closes the form.
''' </summary>
Public Class frmSelectPrintDataDialog

#Region "Constructor"
    Public Sub New(ByVal tabs As TabControl.TabPageCollection)

        ' This call is required by the designer.
        InitializeComponent()

        Me.InitLanguage()

        ' Boxes are appended after clearing, in tab order, so each box's index in flpSelectPrints
        ' matches its tab page's index.
        Me.flpSelectPrints.Controls.Clear()
        For Each tp As TabPage In tabs
            Dim cb As New CheckBox
            cb.MinimumSize = New Point(260, 17)
            cb.Text = tp.Text
            cb.Checked = True
            Me.flpSelectPrints.Controls.Add(cb)
            AddHandler cb.CheckedChanged, AddressOf CBCheckedChanged
        Next
    End Sub
#End Region

#Region "Eventhandler"

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub


#End Region

#Region "Sonstiges"
    Private Sub InitLanguage()
        Me.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "003500")
        ' The window title and the OK button both use text key 003500.
        Me.OK_Button.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "003500")
        Me.Cancel_Button.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "003501")
    End Sub

    ''' <summary>
    ''' Runs on every box change and stops at the first checked box it finds. Since every box starts
    ''' checked, OK starts enabled.
    ''' </summary>
    Private Sub CBCheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim EingabeOK As Boolean = False
        For Each ctrl As Object In Me.flpSelectPrints.Controls
            If TypeOf (ctrl) Is CheckBox Then
                Dim chb As CheckBox = DirectCast(ctrl, CheckBox)
                If chb.Checked = True Then
                    EingabeOK = True
                    Exit For
                End If
            End If
        Next

        Me.OK_Button.Enabled = EingabeOK
    End Sub
#End Region
End Class
