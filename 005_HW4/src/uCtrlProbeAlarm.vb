''' <summary>
''' Builds a collapsible block of alarm settings for one probe. The constructor localizes every
''' control by its Tag, sets a tooltip, and labels the header checkbox with the probe number.
''' Checking the header checkbox expands the block to show the group box and the copy link, and
''' unchecking it shrinks the block to its header row. Clicking the link raises LoadDataRequest, and
''' the host does the actual copying.
''' </summary>
Public Class uCtrlProbeAlarm
    Inherits System.Windows.Forms.UserControl
    Public Event LoadDataRequest As EventHandler


    ''' <summary>
    ''' create new alarm item
    ''' </summary>
    Public Sub New(ByVal probeNumber As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitLanguage(Me)
        InitToolTip()

        ' probeNumber is zero-based, so probe 0 is shown as 1.
        CheckBox4.Text = uCtrlAlarmConfig.LNG("$072Fühler") & " " & CStr(probeNumber + 1)
        CheckBox7.Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000012")

        ' The link points to the previous probe by its displayed number: probeNumber 2 is shown as
        ' probe 3, and its link names probe 2. The first probe has no predecessor, so its link
        ' text is empty.
        If probeNumber > 0 Then
            LinkLabel1.Text = uCtrlAlarmConfig.LNG("$073von Fühler X übernehmen").Replace("X", CStr(probeNumber))
        Else
            LinkLabel1.Text = ""
        End If
    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked = True Then
            GroupBox1.Visible = True
            LinkLabel1.Visible = True
            ' The expanded height fits the group box and link, and 18 leaves only the header
            ' checkbox row.
            Me.Height = 118
        Else
            GroupBox1.Visible = False
            LinkLabel1.Visible = False
            Me.Height = 18
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The event carries no probe number, so handlers must identify the block through sender.
        RaiseEvent LoadDataRequest(Me, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' init language
    ''' </summary>
    Private Sub InitLanguage(ByVal Contr As Control)
        Try
            Dim SectionText As String

            ' A missing or non-numeric Tag gives 0 and is skipped. A Tag of 12 looks up key
            ' "000012", and the text is replaced only when the lookup returns something.
            If Val(Contr.Tag) > 0 Then
                SectionText = INI.ReadLanguageFile("[uctrlAlarm]", Format$(Val(Contr.Tag), "000000"))
                If SectionText > "" Then Contr.Text = SectionText
            End If

            ' Recursion reaches nested controls, such as those inside GroupBox1. An exception logs
            ' and abandons the remaining siblings at that level.
            If Contr.Controls.Count > 0 Then
                For Each ctrl As Control In Contr.Controls
                    InitLanguage(ctrl)
                Next
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub InitToolTip()

        Try
            Dim sDetailed As String = INI.ReadLanguageFile("[uctrlAlarm]", Format$(Val(326), "000000"))
            Dim sAverage As String = INI.ReadLanguageFile("[uctrlAlarm]", Format$(Val(327), "000000"))
            Dim sConstant As String = INI.ReadLanguageFile("[uctrlAlarm]", Format$(Val(328), "000000"))
            Dim sIncrement As String = INI.ReadLanguageFile("[uctrlAlarm]", Format$(Val(329), "000000"))
            Dim sTextText As String = INI.ReadLanguageFile("[uctrlAlarm]", Format$(Val(333), "000000"))
            ' The entries for keys 326 to 329 and 333 become one tooltip, one entry per line.
            Dim sToolTipString As String = sDetailed & vbNewLine _
                                            & sAverage & vbNewLine _
                                            & sConstant & vbNewLine _
                                            & sIncrement & vbNewLine _
                                            & sTextText
            ToolTip1.SetToolTip(CheckBox7, sToolTipString)

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
End Class
