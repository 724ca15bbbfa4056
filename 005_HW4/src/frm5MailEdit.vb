''' <summary>
''' Edits up to five mail receivers. SetAddresses takes the ";"-separated list the callers store;
''' GetAddresses returns the filled boxes in order, trimmed, empty ones left out.
''' </summary>
Public Class frm5MailEdit

    Private Sub frm5MailEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = LNG("$000E-Mail Empfänger")
            Dim i As Integer = 1
            For Each lbl As Label In New Label() {lblMail1, lblMail2, lblMail3, lblMail4, lblMail5}
                lbl.Text = LNG("$001Empfänger") & " " & i
                i += 1
            Next
            btnOK.Text = LNG("$002OK")
            btnCancel.Text = LNG("$003Abbrechen")
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private ReadOnly Property MailBoxes() As TextBox()
        Get
            Return New TextBox() {txtMail1, txtMail2, txtMail3, txtMail4, txtMail5}
        End Get
    End Property

    ''' <summary>
    ''' Fills the boxes from a ";"-separated list; entries after the fifth are dropped.
    ''' </summary>
    Public Sub SetAddresses(ByVal Addresses As String)
        Dim parts() As String = (Addresses & "").Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
        Dim boxes() As TextBox = MailBoxes
        For i As Integer = 0 To boxes.Length - 1
            If i < parts.Length Then
                boxes(i).Text = parts(i).Trim
            Else
                boxes(i).Text = ""
            End If
        Next
    End Sub

    Public Function GetAddresses() As List(Of String)
        Dim result As New List(Of String)
        For Each box As TextBox In MailBoxes
            If box.Text.Trim <> "" Then result.Add(box.Text.Trim)
        Next
        Return result
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' "$001Empfänger" reads key 000001 of [form.frm5MailEdit]; a missing entry gives the text
    ''' after the number, without the "$".
    ''' </summary>
    Private Function LNG(ByVal TextConst As String) As String
        Try
            Dim LNG_NR As Integer = CInt(Val(TextConst.Substring(1, 3)))
            LNG = Var.INI.ReadLanguageFile("[form.frm5MailEdit]", Format(LNG_NR, "000000"))
            If LNG = "" Then LNG = TextConst.Remove(0, 4)
        Catch Ex As Exception
            Var.Event_Logg(Ex.Message, Ex.StackTrace)
            LNG = "???"
        End Try
    End Function

End Class
