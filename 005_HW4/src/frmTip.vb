''' <summary>
''' Shows the shared ShowTXT text, which must be set before the form loads, and exitME lets other
''' code close it.
''' </summary>
Public Class frmTip
    Public Shared ShowTXT As String
    Public Shared meClose As Boolean = False

    Private Sub frmTip_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            MeTXT.Text = ShowTXT
            ' DoEvents processes pending messages so the text can paint immediately.
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Public Sub exitME()
        Me.Close()
    End Sub

End Class
