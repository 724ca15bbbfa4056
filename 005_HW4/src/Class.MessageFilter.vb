''' <summary>
''' This class is used to implement the Auto-Logout feature.
''' </summary>
Public Class MessageFilter
    Implements System.Windows.Forms.IMessageFilter

    ''' <summary>
    ''' Starting at construction time means a new filter does not count as already idle.
    ''' </summary>
    Private Timestamp As DateTime = Now

    ''' <summary>
    ''' <c>Timestamp</c> gets the actual time of a movement of the mouse or key press.
    ''' </summary>
    ''' <value>Returns the actual time</value>
    ''' <returns>Actual <c>Datetime</c></returns>
    Public ReadOnly Property LastUse() As DateTime
        Get
            Return Timestamp
        End Get
    End Property

    ''' <summary>
    ''' <c>PreFilterMessage</c> detects a movement of the mouse or key press.
    ''' </summary>
    ''' <param name="m">The <c>Message</c> object (mouse or keyboard).</param>
    ''' <returns>Always <c>False</c>, so the message is passed on.</returns>
    ''' <remarks>If a movement or keypress is detected, the <c>Timestamp</c> is revised.</remarks>
    Function PreFilterMessage(ByRef m As System.Windows.Forms.Message) As Boolean Implements System.Windows.Forms.IMessageFilter.PreFilterMessage

        Try
            ' Only WM_KEYDOWN (&H100) and WM_MOUSEMOVE (&H200) refresh the timestamp, so other
            ' messages never delay an auto-logout.
            If m.Msg = &H100 Or m.Msg = &H200 Then
                Timestamp = Now
            End If

        Catch ex As Exception
        End Try

    End Function

End Class
