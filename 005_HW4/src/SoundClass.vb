''' <summary>
''' Plays the sound file of an alarm event profile (uCtrlAlarmConfig: test the sound of the profile).
''' </summary>
Public Class SoundClass

    ''' <summary>
    ''' Plays a WAV file once, without waiting for its end. An empty name or a missing file plays
    ''' nothing; a file that cannot be played is written to the event log.
    ''' </summary>
    Public Sub PlaySoundFile(ByVal fileName As String)
        Try
            If String.IsNullOrEmpty(fileName) OrElse Not IO.File.Exists(fileName) Then Exit Sub
            Using player As New Media.SoundPlayer(fileName)
                player.Play()
            End Using
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

End Class
