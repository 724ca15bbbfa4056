''' <summary>
''' Collects either an IPv4 address typed into four octet boxes or a host name, stores the accepted
''' value, and closes with DialogResult OK. Button1_Click picks the path: an empty host name box
''' means the four boxes are joined with dots and then checked and normalised by CheckIP; otherwise
''' the host name only has to parse as the authority of a tcp URI. The form-level KeyPress handler
''' steers typing across the octet boxes. The caller reads the result through GetIPAddress after the
''' dialog returns OK.
''' </summary>
Public Class frmEnterIP
    ''' <summary>
    ''' Stays Nothing until an address or host name is accepted, so a dialog closed with Escape
    ''' yields Nothing from GetIPAddress.
    ''' </summary>
    Dim NewIPAddress As String

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Captions are looked up by section and key in the language file, and the colon is
        ' appended to the label text here.
        Me.Text = INI.ReadLanguageFile("[form.frmChangeIP]", "000014")
        Me.Label1.Text = INI.ReadLanguageFile("[form.frmChangeIP]", "000013") & ":"
        Me.Button1.Text = INI.ReadLanguageFile("[form.frmChangeIP]", "000003")
        Me.Label2.Text = INI.ReadLanguageFile("[form.frmChangeIP]", "000015")
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' A filled host name box takes priority, and the octet boxes are then ignored.
            If String.IsNullOrEmpty(Me.tbHostname.Text) Then
                Dim sIP As String
                ' Empty boxes still produce their dots, for example "10..0.1", which CheckIP
                ' rejects.
                sIP = String.Format("{0}.{1}.{2}.{3}", Me.TextBox1.Text, Me.TextBox2.Text, Me.TextBox3.Text, Me.TextBox4.Text)

                If Me.CheckIP(sIP) = True Then
                    ' CheckIP hands back each part without leading zeros, so "010" becomes "10".
                    NewIPAddress = sIP
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    MsgBox(INI.ReadLanguageFile("[form.frmChangeIP]", "000007"))
                End If
            Else
                Dim hostUri As Uri = Nothing
                If Uri.TryCreate(String.Format("tcp://{0}", Me.tbHostname.Text), UriKind.Absolute, hostUri) Then
                    NewIPAddress = Me.tbHostname.Text
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    MsgBox(INI.ReadLanguageFile("[form.frmChangeIP]", "000016"))
                End If
            End If
        Catch ex As Exception
            ' Errors are only logged, and the dialog stays open without a message.
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Public Function GetIPAddress() As String
        GetIPAddress = NewIPAddress
    End Function

    ''' <summary>
    ''' Returns True only when the string has four non-empty parts, each between 0 and 255. Because
    ''' sIP is ByRef, it is rewritten with each part passed through CInt and CStr.
    ''' </summary>
    Private Function CheckIP(ByRef sIP As String) As Boolean
        Try
            Dim aIP() As String
            Dim i As Int64
            Dim lB As Int64

            'split IP into Array
            aIP = Split(sIP, ".", -1, CompareMethod.Text)
            ' Example: "10..0.1" splits into four parts, but the second is empty, so it is
            ' rejected before any conversion.
            If UBound(aIP) <> 3 Or aIP(0) = "" Or aIP(1) = "" Or aIP(2) = "" Or aIP(3) = "" Then
                CheckIP = False
                Exit Function
            End If

            'check Array [x]
            For i = 0 To UBound(aIP)
                ' Non-numeric text, or a value too large for CInt, throws here, and the Catch
                ' turns that into False.
                lB = CInt(aIP(i))  'convert to Int64

                ' Every position applies the same 0 to 255 check, so "256" fails wherever it sits.
                Select Case i
                    Case 0
                        If lB < 0 Or lB > 255 Then
                            CheckIP = False
                            Exit Function
                        Else
                            aIP(i) = CStr(lB)  'return as string
                        End If
                    Case 1, 2
                        If lB < 0 Or lB > 255 Then
                            CheckIP = False
                            Exit Function
                        Else
                            aIP(i) = CStr(lB)  'return as string
                        End If
                    Case 3
                        If lB < 0 Or lB > 255 Then
                            CheckIP = False
                            Exit Function
                        Else
                            aIP(i) = CStr(lB)  'return as string
                        End If
                    Case Else
                        CheckIP = False
                        Exit Function
                End Select
            Next i

            'join Array into IP again (but seperatet)
            sIP = Join(aIP, ".")

            CheckIP = True
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            CheckIP = False
        End Try
    End Function

    Private Sub frmChangeIP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' The host name box is exempt, so letters and dots can be typed there freely.
            If tbHostname.Focused Then
                Exit Sub
            End If

            If e.KeyChar = "." Then
                e.Handled = True
                If Me.ActiveControl Is Me.TextBox1 Then
                    Me.TextBox2.Focus()
                    Me.TextBox2.SelectAll()
                ElseIf Me.ActiveControl Is Me.TextBox2 Then
                    Me.TextBox3.Focus()
                    Me.TextBox3.SelectAll()
                ElseIf Me.ActiveControl Is Me.TextBox3 Then
                    Me.TextBox4.Focus()
                    Me.TextBox4.SelectAll()
                End If
            ElseIf e.KeyChar = Chr(27) Then
                Me.Close()
            Else
                ' Control characters such as Backspace pass through unchanged.
                If e.KeyChar < " "c Then Exit Sub 'wenn Steuerzeichen dann durchlassen
                If e.KeyChar < "0"c Then
                    e.Handled = True  'Eingabe von numerischen Zeichen erzwingen
                ElseIf e.KeyChar > "9"c Then
                    e.Handled = True
                ElseIf Me.ActiveControl Is Me.TextBox1 And Me.TextBox1.TextLength = 2 Then
                    Me.TextBox2.Focus()
                    Me.TextBox2.SelectAll()
                ElseIf Me.ActiveControl Is Me.TextBox2 And Me.TextBox2.TextLength = 2 Then
                    Me.TextBox3.Focus()
                    Me.TextBox3.SelectAll()
                ElseIf Me.ActiveControl Is Me.TextBox3 And Me.TextBox3.TextLength = 2 Then
                    Me.TextBox4.Focus()
                    Me.TextBox4.SelectAll()
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub frmEnterIP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Focusing and selecting the first octet box means the first keystrokes replace its
        ' content.
        Me.TextBox1.Focus()
        Me.TextBox1.SelectAll()
    End Sub

End Class
