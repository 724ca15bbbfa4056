''' <summary>
''' Dialog that lets a user add, edit, delete or change the password of an account in the shared
''' IniFile.StrUser array. The caller sets the shared UserDetail mode (0, 1, 3 or 5) and CangePW
''' before showing it. The first OK press runs Change with Panel3 visible, which checks the current
''' user's password and switches to the edit panels for that mode. The next press validates the
''' fields and saves through Cange_UserData, or, in mode 3, marks the account blocked. BtnOK then
''' writes the ini file and the form closes, reopening frmUser in some paths.
''' </summary>
Public Class frmUserDetails

    ''' <summary>
    ''' Set True before the save checks and cleared by the first check that fails, so only the first
    ''' problem reaches the status bar and nothing is saved unless it stays True; CheckNewUser also
    ''' reads it.
    ''' </summary>
    Dim ChangeUserData As Boolean = False
    ''' <summary>
    ''' Compared with the new password on the forced-change path, so the new password must differ
    ''' from it.
    ''' </summary>
    Public Shared oldPW As String
    Public Shared tmpUser As Integer
    ''' <summary>
    ''' Mode selector read by Change and Cange_UserData; the handled values are 0, 1, 3 and 5, each
    ''' matching an OK button caption set in Change.
    ''' </summary>
    Public Shared UserDetail As Byte
  
    ''' <summary>
    ''' Cancel reopens the user list first, except on the forced password-change path or when the
    ''' session name equals language text 000265.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnC.Click
        Try
            If CangePW = False Then
                If sMeName <> INI.ReadLanguageFile("[Event.Messages]", "000265") Then
                    Dim objFrmUser As New frmUser
                    objFrmUser.Show()
                    objFrmUser.BringToFront()
                End If
            End If
            Me.Close()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' WriteIniFile runs after every Change call, so the ini file is written even when validation
    ''' rejected the input.
    ''' </summary>
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Try
            Change()
            INI.WriteIniFile()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Runs in two phases on successive OK presses: while Panel3 is visible it only checks the
    ''' password and sets up the layout; once Panel3 is hidden it validates and saves.
    ''' </summary>
    Private Sub Change()
        Try
            ' On the forced-change path the new password must differ from oldPW and match its
            ' repeat before anything else runs.
            If CangePW Then
                If oldPW = TxBPW1.Text Then
                    ChangeUserData = False
                    StatusBarPanel1.Text = INI.ReadLanguageFile("[form.UserKey]", "000500") '$Passwort darf nicht gleich sein
                    TxBPW1.BackColor = Color.Red
                    Exit Sub
                End If
                If TxBPW1.Text <> TxBPW2.Text Then
                    ChangeUserData = False
                    StatusBarPanel1.Text = INI.ReadLanguageFile("[form.UserKey]", "000508") '$PasswortWiederholung nicht korrekt!
                    TxBPW1.BackColor = Color.Red
                    Exit Sub
                End If
            End If

            Dim tmpU As Integer

            If Panel3.Visible Then
                ' If sMeName is not found, the loop leaves tmpU at UBound + 1, so the next line
                ' throws and the Catch logs it.
                For tmpU = 0 To UBound(IniFile.StrUser)
                    If IniFile.StrUser(tmpU).sName = sMeName Then Exit For
                Next
                Administrator = CBool(IniFile.StrUser(tmpU).bAdministrator)
                If Administrator Then
                    Panel1.Enabled = True
                Else
                    Panel1.Enabled = False
                    lvFields.BackColor = Color.LightGray
                    cbActiveDirLogin.Enabled = False
                End If
                ' A correct password stores the session user data and the record index in iUserNr,
                ' then swaps the password panel for the edit panels.
                If CheckPassword(tmpU, TxBPW.Text) Then
                    PwOK = True

                    sUserID = IniFile.StrUser(tmpU).lCode
                    sMeDescript = IniFile.StrUser(tmpU).sBeschreibung
                    bAdministrator = IniFile.StrUser(tmpU).bAdministrator

                    IniFile.StrHW4Set.iUserNr = tmpU

                    Panel3.Visible = False
                    Panel1.Visible = True
                    Panel2.Visible = True

                    ' Mode 0 keeps the user name locked, so only description, rights and password
                    ' can change.
                    If UserDetail = 0 Then
                        TxBUserN.Enabled = False
                        TxBPWtime.Enabled = False
                        TxBPW1.Text = ""
                        TxBPW2.Text = ""
                        BtnOK.Text = INI.ReadLanguageFile("[form.UserKey]", "000501") '$Ändern
                        Me.Text = "HW4"
                    End If

                    ' Mode 1 clears every field and unlocks the name for a new account; the expiry
                    ' box shows a placeholder.
                    If UserDetail = 1 Then
                        TxBUserN.Enabled = True
                        TxBPWtime.Enabled = False
                        TxBUserN.Text = ""
                        TxBUserT.Text = ""
                        TxBPW1.Text = ""
                        TxBPW2.Text = ""
                        TxBPWtime.Text = "#######"
                        BtnOK.Text = INI.ReadLanguageFile("[form.UserKey]", "000502") '$Einfügen
                        Me.Text = "HW4"
                    End If

                    ' Mode 3 disables every input, so OK only confirms the deletion.
                    If UserDetail = 3 Then
                        TxBUserN.Enabled = False
                        TxBPWtime.Enabled = False
                        TxBPW1.Enabled = False
                        TxBPW2.Enabled = False
                        TxBPW1.Text = ""
                        TxBPW2.Text = ""
                        Panel1.Enabled = False
                        Panel2.Enabled = False
                        lvFields.Enabled = False
                        BtnOK.Text = INI.ReadLanguageFile("[form.UserKey]", "000503") '$Löschen
                        Me.Text = "HW4"
                    End If

                    ' Mode 5 locks the expiry field and the rights list; only the password fields
                    ' stay in play.
                    If UserDetail = 5 Then
                        TxBPWtime.Enabled = False
                        lvFields.Enabled = False
                        TxBPW1.Text = ""
                        TxBPW2.Text = ""
                        BtnOK.Text = INI.ReadLanguageFile("[form.UserKey]", "000520") '$Passwort ändern
                        Me.Text = "HW4"
                    End If

                    ' Setting maximum, size and minimum to the same value fixes the expanded form
                    ' at 386 x 540.
                    Me.MaximumSize = New System.Drawing.Size(386, 540)
                    Me.Size = New System.Drawing.Size(386, 540)
                    Me.MinimumSize = New System.Drawing.Size(386, 540)
                Else
                    StatusBarPanel1.Text = INI.ReadLanguageFile("[form.UserKey]", "000504") '$Passwort nicht korrekt!
                    TxBPW.BackColor = Color.Red
                End If
               
                ' Starts at index 2, skipping slots 0 and 1; slot 1 is rewritten as the built-in
                ' "HW4" record by Cange_UserData. An lCode of "0" is the blocked marker set by
                ' deletion, so a blocked account gets a read-only form with OK hidden.
                For tmpU = 2 To UBound(IniFile.StrUser)
                    If IniFile.StrUser(tmpU).sName = TxBUserN.Text Then
                        If IniFile.StrUser(tmpU).lCode = "0" Then
                            BtnOK.Visible = False
                            TxBUserN.Enabled = False
                            TxBPWtime.Enabled = False
                            TxBPW1.Enabled = False
                            TxBPW2.Enabled = False
                            TxBPW1.Text = ""
                            TxBPW2.Text = ""
                            Panel1.Enabled = False
                            Panel2.Enabled = False
                            lvFields.Enabled = False
                            Me.Text = "HW4"
                            StatusBarPanel1.Text = INI.ReadLanguageFile("[form.UserKey]", "000505") '$Benutzer gesperrt
                            Exit For
                        End If
                    End If
                Next
                ' Ends the first phase, so validation and saving wait for the next OK press with
                ' Panel3 hidden.
                Exit Sub
            
            ElseIf (UserDetail = 3) Then
                For tmpU = 0 To UBound(IniFile.StrUser)
                    If IniFile.StrUser(tmpU).sName = TxBUserN.Text Then
                        If sMeName = TxBUserN.Text Then
                            sMeName = INI.ReadLanguageFile("[Event.Messages]", "000265")
                            bAdministrator = "True"
                            Administrator = True
                            sUserright = "1111111111"
                            IniFile.StrUser(tmpU).lCode = "0"
                            Me.Close()
                            Exit Sub
                        Else
                            IniFile.StrUser(tmpU).lCode = "0"
                            Exit For
                        End If
                    End If
                Next

                ' Event 291 is logged for the deletion before the user list reappears.
                INI.WriteUserEvt(Now, 291, TxBUserN.Text)
                Dim objFrmUser As New frmUser
                objFrmUser.Show()
                objFrmUser.BringToFront()
                Me.Close()
                Exit Sub
            End If

            ChangeUserData = True

            If (Len(TxBUserN.Text) < 1) And ChangeUserData Then
                ChangeUserData = False
                StatusBarPanel1.Text = INI.ReadLanguageFile("[form.UserKey]", "000506") '$Benutzernamen eingeben
                TxBUserN.BackColor = Color.Red
            End If

            ' Passwords need at least 8 characters unless Active Directory login is checked, in
            ' which case the typed password is not stored.
            If (Len(TxBPW1.Text) < 8) And ChangeUserData And cbActiveDirLogin.Checked = False Then
                ChangeUserData = False
                StatusBarPanel1.Text = INI.ReadLanguageFile("[form.UserKey]", "000507") '$Passwort mindestens 8 Zeichen!
                TxBPW1.BackColor = Color.Red
            End If

            If (TxBPW1.Text <> TxBPW2.Text) And ChangeUserData And cbActiveDirLogin.Checked = False Then
                ChangeUserData = False
                StatusBarPanel1.Text = INI.ReadLanguageFile("[form.UserKey]", "000508") '$PasswortWiederholung nicht korrekt!
                TxBPW1.BackColor = Color.Red
            End If

            ' The duplicate-name check runs only while the name box is enabled.
            If TxBUserN.Enabled And ChangeUserData Then
                For tmpU = 0 To UBound(IniFile.StrUser)
                    If TxBUserN.Text = IniFile.StrUser(tmpU).sName Then
                        ChangeUserData = False
                        StatusBarPanel1.Text = INI.ReadLanguageFile("[form.UserKey]", "000509") '$Benutzername exestiert bereits
                        TxBUserN.BackColor = Color.Red
                        Exit For
                    End If
                Next
            End If

            If (UserDetail <> 3) Then
                ' Item 0 is the administrator right. If it is unchecked, some other non-blocked
                ' account, excluding "HW4" and the edited name, must have "1" as its first right
                ' character, or the save is refused.
                If (lvFields.Items(0).Checked = False) And ChangeUserData Then
                    Dim ok As Boolean = False
                    For tmpU = 0 To UBound(IniFile.StrUser)
                        If (Mid(IniFile.StrUser(tmpU).Userright, 1, 1) = "1") And (IniFile.StrUser(tmpU).sName <> "HW4") And (IniFile.StrUser(tmpU).sName <> TxBUserN.Text) And (IniFile.StrUser(tmpU).lCode <> "0") Then
                            ok = True
                            Exit For
                        End If
                    Next
                    If ok = False Then
                        ChangeUserData = False
                        StatusBarPanel1.Text = INI.ReadLanguageFile("[form.UserKey]", "000510") '$Mindestens ein Administrator muss vorhanden sein!
                        lvFields.BackColor = Color.Red
                    End If
                End If
            End If

            If ChangeUserData Then
                ' Event number depends on the mode: 284 for 0, 272 for 1 and 353 for 5.
                If UserDetail = 0 Then INI.WriteUserEvt(Now, 284, TxBUserN.Text)
                If UserDetail = 1 Then INI.WriteUserEvt(Now, 272, TxBUserN.Text)
                If UserDetail = 5 Then INI.WriteUserEvt(Now, 353, TxBUserN.Text)

                ' A completed forced change clears bForceChange on every record with this name.
                If CangePW Then 'ForceChange auf Aus setzen
                    For tmpU = 0 To UBound(IniFile.StrUser)
                        If (IniFile.StrUser(tmpU).sName = TxBUserN.Text) Then
                            IniFile.StrUser(tmpU).bForceChange = False
                        End If
                    Next
                End If

                ' Cange_UserData closes this form in its Finally block before returning.
                Cange_UserData(TxBUserN.Text)

                If CangePW = False Then
                    ' If the session still carries the 000265 name, the account just saved becomes
                    ' the session user and the list is not reopened.
                    If sMeName = INI.ReadLanguageFile("[Event.Messages]", "000265") Then
                        sMeName = TxBUserN.Text
                        Me.Close()
                        Exit Sub
                    Else
                        'frmUser anzeigen
                        Dim objfrmUser As New frmUser
                        objfrmUser.Show()
                        objfrmUser.BringToFront()
                        SettingHasChanged = True
                    End If
                Else
                    PwOK = True
                End If
            End If

            ' In read-only mode the session loses administrator status and all rights after any
            ' save attempt.
            If INI.ReadOnlyMode Then
                bAdministrator = CStr(False)
                sUserright = "0000000000"
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Returns False if the name already exists (checked only while ChangeUserData is False), if
    ''' the password is empty, or if it differs from its repeat; on a mismatch with ChangeUserData
    ''' True it also clears the repeat box.
    ''' </summary>
    Private Function CheckNewUser() As Boolean
        Try
            CheckNewUser = True
            If ChangeUserData = False Then
                For tmpU As Integer = 0 To UBound(IniFile.StrUser)
                    If IniFile.StrUser(tmpU).sName = TxBUserN.Text Then
                        CheckNewUser = False
                    End If
                Next
            End If
            If TxBPW1.Text = "" Then
                CheckNewUser = False
            End If
            If TxBPW1.Text <> TxBPW2.Text Then
                CheckNewUser = False
                If ChangeUserData Then TxBPW2.Text = ""
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function
    Private Sub Cange_UserData(ByVal meName As String)
        Try
            Dim u As Integer
            ' Modes 1 and 5 append a new slot with ReDim Preserve; other modes search from index 1
            ' by name, and a missing name leaves u past the end, so the first write throws and is
            ' logged.
            If (UserDetail = 1) Or (UserDetail = 5) Then 'Einfügen oder Passwort ändern
                u = UBound(IniFile.StrUser) + 1
                ReDim Preserve IniFile.StrUser(u)
            Else
                For u = 1 To UBound(IniFile.StrUser)
                    If IniFile.StrUser(u).sName = meName Then
                        Exit For
                    End If
                Next
            End If

            Dim Benutzerrechte As String = ""
            Dim b As Byte

            ' Builds ten characters from items 0 to 9, "1" for checked; item 0 also sets the
            ' bAdministrator text to "true" or "false".
            For b = 0 To 9
                If lvFields.Items(b).Checked Then
                    Benutzerrechte = Benutzerrechte & "1"
                    If b = 0 Then IniFile.StrUser(u).bAdministrator = "true"
                Else
                    Benutzerrechte = Benutzerrechte & "0"
                    If b = 0 Then IniFile.StrUser(u).bAdministrator = "false"
                End If
            Next

            ' The eleventh character is inverted. For example, items 0 and 3 checked and item 10
            ' unchecked give "10010000001".
            If lvFields.Items(10).Checked Then
                Benutzerrechte = Benutzerrechte & "0"
            Else
                Benutzerrechte = Benutzerrechte & "1"
            End If

            IniFile.StrUser(u).sName = TxBUserN.Text
            IniFile.StrUser(u).sBeschreibung = TxBUserT.Text
            IniFile.StrUser(u).Userright = Benutzerrechte
            ' Stores the days since 1 Jan 2000 plus the iChangeNow offset as a plain number
            ' string, e.g. 8000 days with offset 0 gives "8000".
            IniFile.StrUser(u).Savedate = Format(DateDiff(DateInterval.Day, New Date(2000, 1, 1), Now) + IniFile.StrHW4Set.iChangeNow, "")
            IniFile.StrUser(u).bUseActiveDir = cbActiveDirLogin.Checked
            Dim pw As String = TxBPW1.Text
            ' Active Directory accounts hash the fixed text "ACTIVEDIR" instead of a typed
            ' password; the slot index u also goes into the hash.
            If cbActiveDirLogin.Checked Then pw = "ACTIVEDIR"
            IniFile.StrUser(u).lCode = CalcPasswordHash(u, pw, True)

            ' Editing your own account refreshes the session description, administrator flag and
            ' rights string at once.
            If (TxBUserN.Text = sMeName) Then
                sMeDescript = TxBUserT.Text
                bAdministrator = CStr(False)
                If lvFields.Items(0).Checked Then bAdministrator = CStr(True)
                sUserright = Benutzerrechte
            End If

            ' Slot 1 is rebuilt on every save: the description holds the license serial padded to
            ' 8 digits, and Userright holds the highest index as text, e.g. UBound 5 gives " 5",
            ' trimmed to "5".
            IniFile.StrUser(1).sName = "HW4"
            IniFile.StrUser(1).sBeschreibung = Format(IniFile.StrLiscense.lLiscenseSNR, "00000000")
            IniFile.StrUser(1).bAdministrator = CStr(True)
            IniFile.StrUser(1).Userright = Str(UBound(IniFile.StrUser)).Trim
            IniFile.StrUser(1).bUseActiveDir = False
            IniFile.StrUser(1).Savedate = CStr(0)
            IniFile.StrUser(1).lCode = CalcPasswordHash(1, "HW4", True)

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        Finally
            ' Closes the form whether the save succeeded or threw.
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Moving the mouse over a highlighted field clears its red error color and the status text.
    ''' </summary>
    Private Sub TxBPW_MouveMouse(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TxBPW.MouseMove
        Try
            TxBPW.BackColor = Color.White
            StatusBarPanel1.Text = ""
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub TxBUserN_MouveMouse(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TxBUserN.MouseMove
        Try
            TxBUserN.BackColor = Color.White
            StatusBarPanel1.Text = ""
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Only resets when the box is enabled and currently red, so a disabled password box keeps its
    ''' state.
    ''' </summary>
    Private Sub TxBPW1_MouveMouse(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TxBPW1.MouseMove
        Try
            If TxBPW1.Enabled = True Then
                If TxBPW1.BackColor = Color.Red Then
                    TxBPW1.BackColor = Color.White
                    StatusBarPanel1.Text = ""
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub lvFields_MouveMouse(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvFields.MouseMove
        Try
            lvFields.BackColor = Color.White
            StatusBarPanel1.Text = ""
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Item i gets its caption from key "0001" plus i in two digits, e.g. i = 7 reads "000107",
    ''' covering items 0 to 10.
    ''' </summary>
    Private Sub frmUserDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            iniTme()

            For i As Byte = 0 To 10
                Dim strKey As String = "0001" & Format(i, "00")
                lvFields.Items(i).Text = INI.ReadLanguageFile("[form.UserKey]", strKey.Trim)
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the fixed label and column captions from the [form.UserKey] language section.
    ''' </summary>
    Private Sub iniTme()
        Try
            BtnC.Text = INI.ReadLanguageFile("[form.UserKey]", "000512") '$abbrechen 
            LblPW.Text = INI.ReadLanguageFile("[form.UserKey]", "000003") '$Passwort 
            LblUserN.Text = INI.ReadLanguageFile("[form.UserKey]", "000002") '$Benutzer Name 
            LblUserT.Text = INI.ReadLanguageFile("[form.UserKey]", "000009") '$BenutzerText 
            LblPWtime.Text = INI.ReadLanguageFile("[form.UserKey]", "000513") '$Passwort gültig bis 
            LblPW1.Text = INI.ReadLanguageFile("[form.UserKey]", "000003") '$Passwort 
            LblPW2.Text = INI.ReadLanguageFile("[form.UserKey]", "000514") '$Passwort wiederholen 
            lvFields.Columns.Item(0).Text = INI.ReadLanguageFile("[form.UserKey]", "000516") '$Benutzerrechte/Administrator 
            lblAd.Text = INI.ReadLanguageFile("[form.UserKey]", "000521") '$Active Directory 
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Checking Active Directory empties and disables both password boxes; unchecking re-enables
    ''' them with the text still cleared.
    ''' </summary>
    Private Sub cbActiveDirLogin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbActiveDirLogin.CheckedChanged
        If cbActiveDirLogin.Checked Then
            TxBPW1.Text = ""
            TxBPW2.Text = ""
            TxBPW1.Enabled = False
            TxBPW2.Enabled = False
        Else
            TxBPW1.Enabled = True
            TxBPW2.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Set by the caller to select the forced password-change path in Change and the cancel
    ''' handler.
    ''' </summary>
    Public Shared CangePW As Boolean
End Class
