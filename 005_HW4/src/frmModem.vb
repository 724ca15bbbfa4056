' Shows a form for choosing a serial port and dialling a phone number through a modem, then
' hanging up or sending a configuration to it. Dialling, disconnecting and configuring all work
' the same way. Each waits up to 8000 ms for the shared ComportIsUsed flag to clear, claims it
' under a lock, and builds the same 57600-8-1-none UART settings. It then calls the matching Cmd
' routine and releases the flag. Results go to StrHW4Set and to language-file texts in lblStatus,
' while ConnectionActive decides whether closing the form must first offer a disconnect.
Option Strict Off
Option Explicit On


Imports System.Threading
Imports IxlaVia


Public Class frmModem

    ''' <summary>
    ''' Set to True only after ModemDial succeeds and cleared by the disconnect handler;
    ''' frmModem_Closing reads it to decide whether to ask before closing.
    ''' </summary>
    Private ConnectionActive As Boolean


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        FormInit()

    End Sub


    ''' <summary>
    ''' If any step throws, the exception is logged and the remaining setup steps are skipped.
    ''' </summary>
    Private Sub FormInit()

        Try

            Dim i As Integer
            Dim sNum() As String = ixlavia.RS232.GetPortAdressses()

            ' Ports appear in the order returned, and the first one stays selected unless the
            ' saved port is found below.
            For Each NewNum As String In sNum
                cbComPort.Items.Add(NewNum)
            Next

            If cbComPort.Items.Count > 0 Then cbComPort.SelectedIndex = 0

            Me.Text = INI.ReadLanguageFile("[form.frmModem]", "000001")

            lblComPort.Text = INI.ReadLanguageFile("[form.frmModem]", "000002")
            lblNumber.Text = INI.ReadLanguageFile("[form.frmModem]", "000003")
            lblStatus.Text = INI.ReadLanguageFile("[form.frmModem]", "000004")
            lblInfo.Text = INI.ReadLanguageFile("[form.frmModem]", "000005")

            btOK.Text = INI.ReadLanguageFile("[form.frmModem]", "000006")
            btCancel.Text = INI.ReadLanguageFile("[form.frmModem]", "000007")
            btnOption.Text = INI.ReadLanguageFile("[form.frmModem]", "000008") & " >>"
            btnConfig.Text = INI.ReadLanguageFile("[form.frmModem]", "000009")
            btDisconnect.Text = INI.ReadLanguageFile("[form.frmModem]", "000010")

            'Das richtige Comport auswählen:
            For i = 0 To cbComPort.Items.Count - 1
                ' The saved port number is matched by building the item text, so a ModemPort of 3
                ' matches "COM3"; if nothing matches, index 0 stays selected.
                If (cbComPort.Items(i) = "COM" & StrHW4Set.ModemPort.ToString) Then
                    cbComPort.SelectedIndex = i
                    Exit For
                End If
            Next

            txtNumber.Text = StrHW4Set.DialNumber
            ' 224 is the collapsed height that btnOption_Click compares against and toggles back
            ' to.
            Me.Height = 224
            ConnectionActive = False

        Catch ex As Exception

            Event_Logg(ex.Message, ex.StackTrace)

        End Try

        Exit Sub
    End Sub

    Private Function Dial(ByVal ComPort As Integer, ByVal Number As String) As Boolean
        Dim CommSettings As Protocol.tsCommSettings
        Dim Busy As Boolean

        ' Bounds how long the loop below waits for another user of the port before trying to claim
        ' it anyway.
        Dim SendCmdTimeOut As New Timeout(8000)

        Try

            ' DoEvents keeps window messages flowing, so the code currently holding the port can
            ' finish and clear the flag while this loop waits.
            While ComportIsUsed    '8000 ms - 5s vom letzten Messbefehl auf dem Comport
                If SendCmdTimeOut.Expired Then
                    Exit While
                End If
                System.Windows.Forms.Application.DoEvents() 'ansonsten hängt sich die Comport-routine auf
            End While

            ' The check and the set happen together under the lock, so only one caller claims the
            ' port; if the flag is still set after the wait, Busy skips all port work silently.
            SyncLock Me
                If ComportIsUsed = False Then ComportIsUsed = True Else Busy = True
            End SyncLock

            If Busy = False Then

                CommSettings.Baudrate = "57600"
                CommSettings.DataBits = "8"
                CommSettings.StopBits = "1"
                CommSettings.Parity = "none"
                CommSettings.CommPort = ComPort
                CommSettings.InterfaceType = Protocol.eInterface.UART
                CommSettings.MasterOnly = True ' Devicesuche abstellen

                lblStatus.Text = INI.ReadLanguageFile("[form.frmModem]", "000011")
                Me.Refresh()

                ' Dialling is tried only after detection succeeds. Port and ModemStatus are saved
                ' on detection alone, and ModemStatus is set back to False if the dial then fails.
                If Cmd.ModemDetect(CommSettings) Then

                    lblStatus.Text = INI.ReadLanguageFile("[form.frmModem]", "000012")
                    Me.Refresh()

                    'Status speichern
                    StrHW4Set.ModemStatus = True
                    StrHW4Set.ModemPort = CommSettings.CommPort

                    'Modem ist bereit: Anrufen ...
                    If Cmd.ModemDial(CommSettings, Number) Then

                        lblStatus.Text = INI.ReadLanguageFile("[form.frmModem]", "000013")
                        ConnectionActive = True
                        Me.Text = INI.ReadLanguageFile("[form.frmModem]", "000014")

                        ' Shrinks the form to a strip where the disconnect button replaces the
                        ' port selection.
                        Me.Height = 64

                        btDisconnect.Visible = True
                        lblComPort.Visible = False
                        cbComPort.Visible = False

                        'Status speichern:
                        StrHW4Set.ModemStatus = True

                    Else
                        StrHW4Set.ModemStatus = False
                        lblStatus.Text = INI.ReadLanguageFile("[form.frmModem]", "000015")
                    End If

                Else

                    lblStatus.Text = INI.ReadLanguageFile("[form.frmModem]", "000016")

                End If

                ' Releases the port on the normal path; the Catch block releases it when an
                ' exception interrupts the work.
                ComportIsUsed = False

            End If

        Catch ex As Exception

            Event_Logg(ex.Message, ex.StackTrace)
            ComportIsUsed = False

        End Try

        Exit Function
    End Function

    Private Sub btOK_Click(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs) Handles btOK.Click

        Dim ComPort As Integer
        Dim Number As String

        Try

            ' Substring(3) drops the "COM" prefix, so "COM12" becomes "12" and Val gives 12. With
            ' no item selected this line throws, and the click only logs the error.
            ComPort = Val(CStr(cbComPort.SelectedItem).Substring(3))
            StrHW4Set.ModemPort = ComPort
            ' The number is stored with its blanks for later display, while the dialled copy has
            ' them removed: "0123 456" is dialled as "0123456".
            StrHW4Set.DialNumber = txtNumber.Text 'with blanks
            Number = txtNumber.Text
            Number = Number.Replace(" ", "")

            Dial(ComPort, Number)

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)

        End Try

        Exit Sub
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs) Handles btCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Uses the same wait-and-claim steps as Dial, but takes the port from the current list
    ''' selection. Whatever ModemDisconnect returns, ModemStatus and ConnectionActive end up False
    ''' and the form closes.
    ''' </summary>
    Private Sub btDisconnect_Click(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs) Handles btDisconnect.Click

        Dim CommSettings As Protocol.tsCommSettings
        Dim Busy As Boolean
        Dim SendCmdTimeOut As New Timeout(8000)

        Try
            While ComportIsUsed    '8000 ms - 5s vom letzten Messbefehl auf dem Comport

                If SendCmdTimeOut.Expired Then
                    Exit While
                End If

                System.Windows.Forms.Application.DoEvents() 'ansonsten hängt sich die Comport-routine auf

            End While

            SyncLock Me
                If ComportIsUsed = False Then ComportIsUsed = True Else Busy = True
            End SyncLock

            If (Busy = False) Then

                Dim ComPort As Integer

                ComPort = Val(CStr(cbComPort.SelectedItem).Substring(3))

                CommSettings.Baudrate = "57600"
                CommSettings.DataBits = "8"
                CommSettings.StopBits = "1"
                CommSettings.Parity = "none"
                CommSettings.CommPort = ComPort
                CommSettings.InterfaceType = Protocol.eInterface.UART
                CommSettings.MasterOnly = True ' Devicesuche abstellen

                Me.Text = INI.ReadLanguageFile("[form.frmModem]", "000017")
                ' Disabling the button stops a second disconnect from being started while this one
                ' is still running.
                btDisconnect.Enabled = False

                Me.Refresh()

                'Modemverbindung trennen:
                Dim Ok As Boolean = Cmd.ModemDisconnect(CommSettings)
                StrHW4Set.ModemStatus = False

                If (Ok) Then

                    ConnectionActive = False
                    ' ConnectionActive is cleared before Close, so the Closing handler lets the
                    ' form close without asking again.
                    Me.Close()

                Else
                    ConnectionActive = False
                    Me.Close()
                End If
                ' The flag is released after Close returns, which still runs because Close does
                ' not leave this method.
                ComportIsUsed = False

            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            ComportIsUsed = False
        End Try

        Exit Sub
    End Sub

    Private Sub btnOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOption.Click
        ' The form switches between the collapsed height of 224 and the expanded height of 384.
        If (Me.Height > 224) Then
            Me.Height = 224
        Else
            Me.Height = 384
        End If
    End Sub

    ''' <summary>
    ''' Follows the same port-claim steps as Dial, then sends the configuration and reports the
    ''' outcome in lblStatus.
    ''' </summary>
    Private Sub btnConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfig.Click
        Dim CommSettings As Protocol.tsCommSettings
        Dim Busy As Boolean
        Dim SendCmdTimeOut As New Timeout(8000)

        Try
            While ComportIsUsed    '8000 ms - 5s vom letzten Messbefehl auf dem Comport

                If SendCmdTimeOut.Expired Then Exit While

                System.Windows.Forms.Application.DoEvents() 'ansonsten hängt sich die Comport-routine auf

            End While

            SyncLock Me
                If ComportIsUsed = False Then ComportIsUsed = True Else Busy = True
            End SyncLock

            If Busy = False Then

                Dim ComPort As Integer

                ComPort = Val(CStr(cbComPort.SelectedItem).Substring(3))

                CommSettings.Baudrate = "57600"
                CommSettings.DataBits = "8"
                CommSettings.StopBits = "1"
                CommSettings.Parity = "none"
                CommSettings.CommPort = ComPort
                CommSettings.InterfaceType = Protocol.eInterface.UART
                CommSettings.MasterOnly = True ' Devicesuche abstellen		

                lblStatus.Text = INI.ReadLanguageFile("[form.frmModem]", "000019")
                Me.Refresh()

                Dim ret As System.Int32 = Cmd.ModemConfig(CommSettings)

                ' Only a return value of 4 selects message 000020; any other value shows message
                ' 000021.
                If (ret = 4) Then
                    lblStatus.Text = INI.ReadLanguageFile("[form.frmModem]", "000020")
                Else
                    lblStatus.Text = INI.ReadLanguageFile("[form.frmModem]", "000021")
                End If

                ComportIsUsed = False

            End If

        Catch ex As Exception

            Event_Logg(ex.Message, ex.StackTrace)
            ComportIsUsed = False

        End Try

        Exit Sub
    End Sub

    ''' <summary>
    ''' When no connection is active, the form closes without a question.
    ''' </summary>
    Private Sub frmModem_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim SaveChangesQuestion As String
        Dim SaveChangesTitle As String


        Try

            SaveChangesQuestion = INI.ReadLanguageFile("[form.frmModem]", "000022")
            SaveChangesTitle = INI.ReadLanguageFile("[form.frmModem]", "000023")

            If (ConnectionActive) Then
                'Frage Benutzer ob er die Verbindung beenden will
                Dim ret As MsgBoxResult

                ' The question and title are read before the check above, so a failure to read
                ' them skips the prompt and the close goes ahead.
                ret = MsgBox(SaveChangesQuestion, MsgBoxStyle.YesNo, SaveChangesTitle)
                If (ret = MsgBoxResult.Yes) Then
                    ' The disconnect handler is called directly; if the port was busy and the
                    ' disconnect was skipped, ConnectionActive stays True and the close is
                    ' cancelled.
                    btDisconnect_Click(Nothing, Nothing)
                    If (ConnectionActive) Then e.Cancel = True
                Else
                    ' Answering No keeps the form, and with it the connection, open.
                    e.Cancel = True
                End If

            End If

        Catch ex As Exception

            Event_Logg(ex.Message, ex.StackTrace)
            ComportIsUsed = False

        End Try
    End Sub
End Class
