''' <summary>
''' Notice shown before a low dew point adjustment. OK allows the adjustment; cbDisableDisc is
''' read by the caller afterwards and hides the notice from then on.
''' </summary>
Public Class diagLDPAdjustDisclaimer

    Private Sub diagLDPAdjustDisclaimer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = LNG("$000Justierung")
            lblDisclaimer.Text = LNG("$001Die Justierung ändert die Kennlinie des Fühlers. Sie darf nur mit einer gültigen Referenz bei stabilen Bedingungen durchgeführt werden.")
            cbDisableDisc.Text = LNG("$002Diesen Hinweis nicht mehr anzeigen")
            btnOK.Text = LNG("$003OK")
            btnCancel.Text = LNG("$004Abbrechen")
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' "$001..." reads key 000001 of [form.LDPAdjustDisclaimer]; a missing entry gives the text
    ''' after the number, without the "$".
    ''' </summary>
    Private Function LNG(ByVal TextConst As String) As String
        Try
            Dim LNG_NR As Integer = CInt(Val(TextConst.Substring(1, 3)))
            LNG = Var.INI.ReadLanguageFile("[form.LDPAdjustDisclaimer]", Format(LNG_NR, "000000"))
            If LNG = "" Then LNG = TextConst.Remove(0, 4)
        Catch Ex As Exception
            Var.Event_Logg(Ex.Message, Ex.StackTrace)
            LNG = "???"
        End Try
    End Function

End Class
