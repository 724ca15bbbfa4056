''' <summary>
''' Asks for the write-protection password of an instrument: a prompt, a text box of at most
''' MaxLength characters that hides what is typed unless ShowText is set, OK and Cancel.
''' InputBox returns the text, or "" when the dialog is cancelled.
''' </summary>
Public Class ProtectionInputBox
  Inherits Form

  Private ReadOnly txtInput As New TextBox
  Private ReadOnly lblPrompt As New Label
  Private ReadOnly btnOK As New Button
  Private ReadOnly btnCancel As New Button

  Private Sub New(ByVal Prompt As String, ByVal Title As String, ByVal MaxLength As Integer, ByVal ShowText As Boolean)
    Text = Title
    FormBorderStyle = FormBorderStyle.FixedDialog
    StartPosition = FormStartPosition.CenterParent
    MinimizeBox = False
    MaximizeBox = False
    ShowInTaskbar = False
    ClientSize = New Size(300, 110)

    lblPrompt.Text = Prompt
    lblPrompt.SetBounds(12, 9, 276, 20)
    txtInput.SetBounds(12, 34, 276, 20)
    txtInput.MaxLength = MaxLength
    If Not ShowText Then txtInput.PasswordChar = "*"c
    btnOK.Text = "OK"
    btnOK.SetBounds(132, 72, 75, 23)
    btnOK.DialogResult = DialogResult.OK
    btnCancel.Text = "Cancel"
    btnCancel.SetBounds(213, 72, 75, 23)
    btnCancel.DialogResult = DialogResult.Cancel

    Controls.AddRange(New Control() {lblPrompt, txtInput, btnOK, btnCancel})
    AcceptButton = btnOK
    CancelButton = btnCancel
  End Sub

  Public Overloads Shared Function InputBox(ByVal Prompt As String, ByVal Title As String, ByVal MaxLength As Integer, ByVal ShowText As Boolean) As String
    Using Dialog As New ProtectionInputBox(Prompt, Title, MaxLength, ShowText)
      If Dialog.ShowDialog() = DialogResult.OK Then Return Dialog.txtInput.Text
      Return ""
    End Using
  End Function

End Class
