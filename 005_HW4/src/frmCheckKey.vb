''' <summary>
''' Password prompt. In log-in mode (myMod False) a typed user name and password are checked
''' against the user list, and a match becomes the current user. With myMod True only the
''' password of the current user is asked, and nothing about the log-in changes. OK is returned
''' only for a right password.
''' </summary>
Public Class frmCheckKey

    ''' <summary>
    ''' True: check the password of the current user only (the name is shown, not changed).
    ''' </summary>
    Public myMod As Boolean = False
    ''' <summary>
    ''' True: the title set by the caller is kept on load.
    ''' </summary>
    Public KeepTitle As Boolean = False
    ''' <summary>
    ''' Failed attempts so far. At MaxLogging the dialog closes with Cancel; a caller that resets
    ''' it after each click allows any number of attempts.
    ''' </summary>
    Public Logging As Integer = 0
    Private Const MaxLogging As Integer = 3
    ''' <summary>
    ''' Index in StrUser of the user whose password matched, -1 while none did.
    ''' </summary>
    Public UserIndex As Integer = -1

    Private Sub frmCheckKey_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            InitLanguage()
            lblError.Text = ""
            If myMod Then
                TxBName.Text = Var.sMeName
                ActiveControl = TxBPW
            Else
                ActiveControl = TxBName
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub InitLanguage()
        Try
            LblName.Text = Var.INI.ReadLanguageFile("[form.UserKey]", "000002") '$Benutzer Name
            LblPW.Text = Var.INI.ReadLanguageFile("[form.UserKey]", "000003") '$Passwort
            BtnOK.Text = Var.INI.ReadLanguageFile("[form.UserKey]", "000201")
            BtnC.Text = Var.INI.ReadLanguageFile("[form.UserKey]", "000512") '$abbrechen
            If Not KeepTitle Then Me.Text = "HW4"
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Try
            If CheckKey() Then
                ' A user flagged to change the password, or whose password has expired, logs in
                ' only with a new one.
                If Not myMod AndAlso MustChangePassword(UserIndex) Then
                    ChangePassword(UserIndex)
                    If MustChangePassword(UserIndex) Then
                        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                        Me.Close()
                        Exit Sub
                    End If
                End If
                If Not myMod Then LogIn(UserIndex)
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                Logging += 1
                If Logging >= MaxLogging Then
                    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                    Me.Close()
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the typed name from index 1 and tests the password of the first match. Deleted
    ''' ("0") and disabled ("-1") users are refused.
    ''' </summary>
    Public Function CheckKey() As Boolean
        UserIndex = -1
        Var.PwOK = False
        Dim sName As String = TxBName.Text
        If IniFile.StrUser Is Nothing Then Return False
        For i As Integer = 1 To UBound(IniFile.StrUser)
            If IniFile.StrUser(i).sName = sName Then
                If IniFile.StrUser(i).lCode = "0" Or IniFile.StrUser(i).lCode = "-1" Then
                    lblError.Text = Var.INI.ReadLanguageFile("[form.UserKey]", "000505") '$Benutzer gesperrt
                    TxBName.BackColor = System.Drawing.Color.Red
                    Return False
                End If
                If Var.CheckPassword(i, TxBPW.Text) Then
                    UserIndex = i
                    Var.PwOK = True
                    Return True
                End If
                lblError.Text = Var.INI.ReadLanguageFile("[form.UserKey]", "000006") '$Kennwort falsch
                TxBPW.BackColor = System.Drawing.Color.Red
                TxBPW.SelectAll()
                Return False
            End If
        Next
        lblError.Text = Var.INI.ReadLanguageFile("[form.UserKey]", "000007") '$Benutzername ist nicht bekannt
        TxBName.BackColor = System.Drawing.Color.Red
        Return False
    End Function

    ''' <summary>
    ''' True when user i is flagged to change the password (frmUser) or, with the option of the
    ''' regular change on, the password's valid-until day (Savedate, days from 1.1.2000) is past.
    ''' </summary>
    Private Function MustChangePassword(ByVal i As Integer) As Boolean
        Dim ValidUntil As Double = Val(IniFile.StrUser(i).Savedate)
        Return IniFile.StrUser(i).bForceChange OrElse (IniFile.StrHW4Set.bChangePW AndAlso ValidUntil > 0 _
            AndAlso DateDiff(DateInterval.Day, New Date(2000, 1, 1), Now) > ValidUntil)
    End Function

    ''' <summary>
    ''' frmUserDetails in its change mode (CangePW) for user i, with the user's data: the new
    ''' password and its valid-until day are stored and written to HW4.INI by its OK.
    ''' </summary>
    Private Sub ChangePassword(ByVal i As Integer)
        Using Details As New frmUserDetails
            frmUserDetails.CangePW = True
            frmUserDetails.oldPW = TxBPW.Text
            frmUserDetails.UserDetail = 0
            frmUserDetails.tmpUser = i
            Details.TxBUserN.Text = IniFile.StrUser(i).sName
            Details.TxBUserN.Enabled = False
            Details.TxBUserT.Text = IniFile.StrUser(i).sBeschreibung
            Details.cbActiveDirLogin.Checked = IniFile.StrUser(i).bUseActiveDir
            For b As Integer = 0 To 9
                Details.lvFields.Items(b).Checked = Mid(IniFile.StrUser(i).Userright, b + 1, 1) = "1"
            Next
            Details.lvFields.Items(10).Checked = Mid(IniFile.StrUser(i).Userright, 11, 1) <> "1"
            Details.lvFields.Enabled = False
            Details.TxBPWtime.Enabled = False
            Details.Panel3.Visible = False
            Details.BtnOK.Text = Var.INI.ReadLanguageFile("[form.UserKey]", "000520") '$Passwort ändern
            Details.ShowDialog()
        End Using
        frmUserDetails.CangePW = False
    End Sub

    ''' <summary>
    ''' Makes user i the current user, as frmUserDetails does after its password check.
    ''' </summary>
    Private Sub LogIn(ByVal i As Integer)
        Var.sMeName = IniFile.StrUser(i).sName
        Var.sUserID = IniFile.StrUser(i).lCode
        Var.sMeDescript = IniFile.StrUser(i).sBeschreibung
        Var.bAdministrator = IniFile.StrUser(i).bAdministrator
        Var.Administrator = CBool(IniFile.StrUser(i).bAdministrator)
        Var.sUserright = IniFile.StrUser(i).Userright
        Var.UserOK = True
        IniFile.StrHW4Set.iUserNr = i
        If Var.INI.ReadOnlyMode Then
            Var.bAdministrator = CStr(False)
            Var.sUserright = "0000000000"
        End If
        Var.SettingHasChanged = True
    End Sub

    Private Sub TxBName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxBName.TextChanged
        TxBName.BackColor = System.Drawing.SystemColors.Window
        lblError.Text = ""
    End Sub

    Private Sub TxBPW_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxBPW.TextChanged
        TxBPW.BackColor = System.Drawing.SystemColors.Window
        lblError.Text = ""
    End Sub

End Class
