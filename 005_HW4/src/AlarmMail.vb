' Builds alarm notifications from an alarm entry and sends them by SMTP or MAPI, chosen at each
' call from the EnableSMTP flag of the settings given to the constructor. Each public Send method
' picks a text builder. The SMS builders make one line of at most 160 characters, which is sent as
' the subject with an empty body. The mail builder makes a multi-line localized body and adds the
' end time and duration for alarm-end notices. Receiver lists hold one address per line; both
' senders split them on CR and LF, trim separators, and log failures instead of raising them.
Imports HW4.Var
Imports System.Net.Mail
Imports System.Text.RegularExpressions
Imports CSharpClasses


Public Class AlarmMail
    ''' <summary>
    ''' Read again at every send, so transport, server, sender address and credentials always come
    ''' from this one settings object.
    ''' </summary>
    Private m_settings As Alarm.MailSettings

    ''' <summary>
    ''' Joins the alarm fields after the HW4 prefix with " / " between them, then keeps only the
    ''' first 160 characters. A long description or text therefore cuts off the trailing serial
    ''' number first.
    ''' </summary>
    Private Function GenerateSMSMessage(ByVal currentAlarm As Alarm.AlarmFileEntry) As String
        Dim message As String

        Dim str As New System.Text.StringBuilder()
        str.Append("HW4 ")
        If Not String.IsNullOrEmpty(currentAlarm.DeviceDescription) Then
            str.Append(currentAlarm.DeviceDescription + " / ")
        End If
        str.Append(currentAlarm.Text + " / ")
        str.Append(currentAlarm.StartTime.ToString() + " / ")
        str.Append(currentAlarm.MeasureValue + " / ")
        ' A NaN limit leaves the limit part out; any other limit is printed with two decimals,
        ' e.g. 25 becomes 25.00.
        If Not Single.IsNaN(currentAlarm.AlarmLimit) Then
            str.Append(Format(currentAlarm.AlarmLimit, "0.00") + " / ")
        End If
        ' A probe number of zero or more selects the probe serial, except the value 99, which
        ' falls back to the device serial as a negative number does.
        If currentAlarm.ProbeNumber >= 0 And Not currentAlarm.ProbeNumber = 99 Then
            str.Append(currentAlarm.ProbeSerialNumber)
        Else
            str.Append(currentAlarm.SerialNumber)
        End If
        message = str.ToString()
        If message.Length > 160 Then
            message = message.Substring(0, 160)
        End If

        Return message
    End Function

    ''' <summary>
    ''' Same layout and 160-character cut as GenerateSMSMessage, but the text is followed by a
    ''' bracketed localized marker, and the time part reads "start - end".
    ''' </summary>
    Private Function GenerateSMSMessageEnd(ByVal currentAlarm As Alarm.AlarmFileEntry) As String
        Dim message As String

        Dim str As New System.Text.StringBuilder()
        str.Append("HW4 ")
        If Not String.IsNullOrEmpty(currentAlarm.DeviceDescription) Then
            str.Append(currentAlarm.DeviceDescription + " / ")
        End If
        str.Append(String.Format("{0} [{1}] / ", currentAlarm.Text, INI.ReadLanguageFile("[form.Alarm]", "000144")))

        str.Append(String.Format("{0} - {1} / ", currentAlarm.StartTime.ToString(), currentAlarm.EndTime.ToString()))
        str.Append(currentAlarm.MeasureValue + " / ")
        If Not Single.IsNaN(currentAlarm.AlarmLimit) Then
            str.Append(Format(currentAlarm.AlarmLimit, "0.00") + " / ")
        End If
        If currentAlarm.ProbeNumber >= 0 And Not currentAlarm.ProbeNumber = 99 Then
            str.Append(currentAlarm.ProbeSerialNumber)
        Else
            str.Append(currentAlarm.SerialNumber)
        End If
        message = str.ToString()
        If message.Length > 160 Then
            message = message.Substring(0, 160)
        End If

        Return message
    End Function

    ''' <summary>
    ''' Builds the localized body line by line, each line being a label from the [form.Alarm]
    ''' section, a colon and the value. With includeEndAndDuration, the end time and duration follow
    ''' the start time. On any exception it logs and returns an empty string, so the caller still
    ''' sends a mail with an empty body.
    ''' </summary>
    Private Function GenerateMailMessage(ByVal currentAlarm As Alarm.AlarmFileEntry, ByVal includeEndAndDuration As Boolean) As String
        Try
            Dim message As String, LanguageKey As Integer

            message = INI.ReadLanguageFile("[form.Alarm]", "000050") + ": " + currentAlarm.StartTime.ToString() + vbNewLine
            If includeEndAndDuration Then
                message &= INI.ReadLanguageFile("[form.Alarm]", "000343") & ": " & currentAlarm.EndTime.ToString() & vbNewLine
                ' The milliseconds part is subtracted from the duration, so 1:02:03.450 prints as
                ' 01:02:03. This line ends in a CR and an LF written separately instead of
                ' vbNewLine.
                message &= String.Format("{0}: {1:}{2}{3}", INI.ReadLanguageFile("[form.Alarm]", "000344"), currentAlarm.Duration.Subtract(TimeSpan.FromMilliseconds(currentAlarm.Duration.Milliseconds)), vbCr, vbLf)

            End If
            'Level
            LanguageKey = CInt(IIf(currentAlarm.Priority = Alarm.eAlarmLevel.HIGH, 203, currentAlarm.Priority + 200))
            ' The level key is 203 for a HIGH priority and otherwise 200 plus the priority's
            ' numeric value. It is padded to three digits with a $ prefix, e.g. a value of 2 gives
            ' $202.
            message &= INI.ReadLanguageFile("[form.Alarm]", "000098") & ": " & uCtrlAlarmConfig.LNG(("$" & Format(LanguageKey, "000"))) & vbNewLine

            message = message + INI.ReadLanguageFile("[form.Alarm]", "000064") + ": " + currentAlarm.SchemaName + vbNewLine
            message = message + INI.ReadLanguageFile("[form.Alarm]", "000063") + ": " + currentAlarm.Text + vbNewLine
            message = message + INI.ReadLanguageFile("[form.Alarm]", "000049") + ": " + currentAlarm.Details + vbNewLine
            message = message + vbNewLine
            message = message + INI.ReadLanguageFile("[form.Alarm]", "000054") + ": " + currentAlarm.DeviceDescription + vbNewLine
            message = message + INI.ReadLanguageFile("[form.Alarm]", "000055") + ": " + currentAlarm.SerialNumber + vbNewLine
            ' The address line is written only for a non-negative device address.
            If currentAlarm.DeviceAddress >= 0 Then message = message + INI.ReadLanguageFile("[form.Alarm]", "000099") + ": " + CStr(currentAlarm.DeviceAddress) + vbNewLine
            If currentAlarm.ProbeNumber >= 0 Then
                ' Probe lines appear only for a non-negative probe number, which is printed one
                ' higher, so probe 0 shows as 1.
                message = message + INI.ReadLanguageFile("[form.Alarm]", "000100") + ": " + CStr(currentAlarm.ProbeNumber + 1) + vbNewLine
                message = message + INI.ReadLanguageFile("[form.Alarm]", "000101") + ": " + currentAlarm.ProbeDescription + vbNewLine
                message = message + INI.ReadLanguageFile("[form.Alarm]", "000102") + ": " + currentAlarm.ProbeSerialNumber + vbNewLine
                message = message + INI.ReadLanguageFile("[form.Alarm]", "000103") + ": " + currentAlarm.MeasureValue + vbNewLine
                'if the probe have a alarm limit
                If Not Single.IsNaN(currentAlarm.AlarmLimit) Then
                    message = message + INI.ReadLanguageFile("[form.Alarm]", "000104") + ": " + Format(currentAlarm.AlarmLimit, "0.00") + vbNewLine
                End If
            End If
            message = message + INI.ReadLanguageFile("[form.Alarm]", "000080") + ": " + sMeName + vbNewLine
            ' The license ID is padded to two digits and the serial to eight, e.g. 3 and 12345
            ' give HW4:03 00012345.
            message = message + "HW4:" + Format(IniFile.StrLiscense.ByLiscenseID, "00") + " " + Format(IniFile.StrLiscense.lLiscenseSNR, "00000000") + vbNewLine
            ' The version is the file version of the running assembly, read from its file on disk.
            message = message + INI.ReadLanguageFile("[form.Alarm]", "000081") + ": " + FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).FileVersion + vbNewLine

            message = message + vbNewLine
            ' Stamps the local time at which the message was built, not the alarm time.
            message = message + INI.ReadLanguageFile("[form.Alarm]", "000083") + ": " + Now.ToString()
            Return message
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Logs on to MAPI, adds one recipient per non-blank line of receiver, sends, then logs off. An
    ''' empty receiver returns before logon, and any exception is logged and swallowed, so callers
    ''' never see a failed send.
    ''' </summary>
    Private Sub SendMapiMail(subject As String, message As String, receiver As String)
        Try
            If receiver = "" Then Return

            Dim rm As New RoMapi
            rm.Logon(IntPtr.Zero)
            ' Splitting on CR and LF separately leaves an empty entry between them; the blank
            ' check below skips it.
            Dim letters As String() = receiver.Split(New [Char]() {CChar(vbCr), CChar(vbLf)})
            For i As Integer = 0 To letters.Length - 1
                If letters(i).Trim() <> "" Then
                    ' The list ends its lines in CR LF or, reloaded from the settings file, in LF;
                    ' this trim removes spaces and list separators.
                    letters(i) = letters(i).Trim(New [Char]() {CChar(vbCr), CChar(vbLf), CChar(" "), CChar(";"), CChar(",")})
                    rm.AddRecip(letters(i), Nothing, False)
                End If
            Next
            rm.Send(subject, message)
            rm.Logoff()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Sends one message to every address in receiver that MailAddress accepts. The message and
    ''' client are disposed in Finally on every path, including the early return for an empty
    ''' receiver.
    ''' </summary>
    Private Sub SendSMTPMail(subject As String, message As String, receiver As String)
        Dim mes As New MailMessage
        Dim client As New SmtpClient
        Try
            Dim senderName As String, smallLetters As String(), i As Integer, senderAddress As String

            If receiver = "" Then Return

            mes.Body = message

            senderName = INI.ReadLanguageFile("[form.Alarm]", "000079")
            ' Spaces in the localized sender name become underscores, e.g. "Alarm Sender" becomes
            ' "Alarm_Sender".
            senderName = senderName.Replace(" ", "_")

            senderAddress = m_settings.SenderAddress
            ' With no configured sender address, a fixed fallback is used, so MailAddress gets a
            ' non-empty value.
            If senderAddress = "" Then
                senderAddress = "Alarm@alarmsender.example"
            End If

            mes.From = New MailAddress(senderAddress, senderName)

            smallLetters = receiver.Trim().Split(New [Char]() {CChar(vbCr), CChar(vbLf)})
            For i = 0 To smallLetters.Length - 1
                If smallLetters(i).Trim() <> "" Then
                    Try
                        smallLetters(i) = smallLetters(i).Trim(New [Char]() {CChar(vbCr), CChar(vbLf), CChar(" "), CChar(";"), CChar(",")})
                        ' A rejected address throws FormatException, which is caught, so that
                        ' address is skipped and the rest are still added.
                        mes.To.Add(New MailAddress(smallLetters(i)))
                    Catch ex As System.FormatException

                    End Try
                End If
            Next

            mes.Subject = subject

            ' A server name of the form host:port is split at the colon, e.g. "mail.local:587"
            ' gives host mail.local and port 587. Without a colon, the client's default port
            ' stays.
            If m_settings.ServerName.Contains(":") Then
                client.Host = m_settings.ServerName.Split(CChar(":"))(0)
                client.Port = CInt(m_settings.ServerName.Split(CChar(":"))(1))
            Else
                client.Host = m_settings.ServerName
            End If

            client.EnableSsl = m_settings.EnableSsl
            ' The timeout is in milliseconds, so a send waits at most 10 seconds.
            client.Timeout = 10000

            ' Credentials are set only when a user name is configured.
            If Not String.IsNullOrEmpty(m_settings.UserName) Then
                client.Credentials = New Net.NetworkCredential(m_settings.UserName, m_settings.DecPassword)
            End If

            client.Send(mes)

        Catch ex As Net.Mail.SmtpException
            ' SMTP failures are logged with a localized text only; other errors are logged with
            ' their message and stack trace.
            Var.Event_Logg(INI.ReadLanguageFile("[form.Alarm]", "000321"), "")
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            mes.Dispose()
            client.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sends a fixed localized subject and body through whichever transport the settings select.
    ''' </summary>
    Public Sub SendTestMail(ByVal addresses As String)
        Dim subject As String
        Dim message As String
        subject = INI.ReadLanguageFile("[form.Alarm]", "000310")
        message = INI.ReadLanguageFile("[form.Alarm]", "000311")
        If m_settings.EnableSMTP Then
            SendSMTPMail(subject, message, addresses)
        Else
            SendMapiMail(subject, message, addresses)
        End If
    End Sub

    ''' <summary>
    ''' The SMS text becomes the subject and the body stays empty.
    ''' </summary>
    Public Sub SendSmsMail(currentAlarm As Alarm.AlarmFileEntry, addresses As String)
        Dim message As String
        message = GenerateSMSMessage(currentAlarm)
        If m_settings.EnableSMTP Then
            SendSMTPMail(message, "", addresses)
        Else
            SendMapiMail(message, "", addresses)
        End If
    End Sub
    ''' <summary>
    ''' End-of-alarm variant of SendSmsMail, using GenerateSMSMessageEnd.
    ''' </summary>
    Public Sub SendSmsMailEnd(ByVal currentAlarm As Alarm.AlarmFileEntry, ByVal addresses As String)
        Dim message As String
        message = GenerateSMSMessageEnd(currentAlarm)
        If m_settings.EnableSMTP Then
            SendSMTPMail(message, "", addresses)
        Else
            SendMapiMail(message, "", addresses)
        End If
    End Sub

    ''' <summary>
    ''' The subject is "HW4: " plus the alarm text; the body leaves out end time and duration.
    ''' </summary>
    Public Sub SendMail(currentAlarm As Alarm.AlarmFileEntry, addresses As String)
        Dim subject As String
        Dim message As String
        subject = "HW4: " + currentAlarm.Text
        message = GenerateMailMessage(currentAlarm, False)
        If m_settings.EnableSMTP Then
            SendSMTPMail(subject, message, addresses)
        Else
            SendMapiMail(subject, message, addresses)
        End If
    End Sub

    ''' <summary>
    ''' The subject carries the same bracketed localized marker as the SMS end text, and the body
    ''' includes end time and duration.
    ''' </summary>
    Public Sub SendMailEnd(ByVal currentAlarm As Alarm.AlarmFileEntry, ByVal addresses As String)
        Dim subject As String
        Dim message As String
        subject = String.Format("HW4: {0} [{1}]", currentAlarm.Text, INI.ReadLanguageFile("[form.Alarm]", "000144"))
        message = GenerateMailMessage(currentAlarm, True)
        If m_settings.EnableSMTP Then
            SendSMTPMail(subject, message, addresses)
        Else
            SendMapiMail(subject, message, addresses)
        End If
    End Sub

    Public Sub New(ByVal settings As Alarm.MailSettings)
        Me.m_settings = settings
    End Sub

    Public Shared Function CheckEmailAddress(ByVal address As String) As Boolean
        Dim em As New Regex("\S+@\S+\.\S+")
        If em.IsMatch(address) Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
