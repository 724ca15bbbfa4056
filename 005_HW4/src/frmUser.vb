' Lists the entries of the shared StrUser array in a ListView and routes every user action through
' MeUser, which opens a frmUserDetails window in a mode chosen by its Detail code and then closes
' this form. mnuShowAllUser fills the list for one of three views and sets admin-only menus from
' bAdministrator. lwUser_SelectedIndexChanged enables menu items from the selected user's lCode
' status and the current user's rights. Logout and user-change clear the session globals sMeName,
' bAdministrator, Administrator and sUserright. Disable and force-password-change update the
' selected StrUser entry directly.
Imports HW4.Var
Imports HW4.IniFile

''' <summary>
''' class to control use rights
''' </summary>
''' <remarks></remarks>
Public Class frmUser

#Region "Class form User"
    ''' <summary>
    ''' Set True while mnuShowAllUser fills the list and reset to False at the end of that fill.
    ''' </summary>
    Private IgnoreEvent As Boolean
    ''' <summary>
    ''' Raised only by MnuUserChange_Click, after the session globals have been cleared and
    ''' CheckCode(True) has run.
    ''' </summary>
    Public Event UserRightsChanged()

#End Region

#Region "Initialisation of Form"
    ''' <summary>
    ''' Initialize Form
    ''' </summary>
    ''' <remarks></remarks>
    Sub New()
        ' Öffnet den Designer. Dieser Aufruf ist für den Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        InitForm()
    End Sub

    ''' <summary>
    ''' Public, so it can be called again. The constructor calls it once, after InitializeComponent
    ''' has created lwUser and ImageList1.
    ''' </summary>
    Public Sub InitForm()

        ' TreeImages zuordnen
        lwUser.SmallImageList = ImageList1

    End Sub
#End Region

#Region "Subs for Error handling"
    ''' <summary>
    ''' Despite its name, this handles DoubleClick on the list and opens the detail view for the
    ''' selected row.
    ''' </summary>
    Private Sub lwUser_ItemCheck(ByVal sender As Object, ByVal e As System.EventArgs) Handles lwUser.DoubleClick
        Try
            MeUser(0)

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

#End Region

#Region "Load Form"
    ''' <summary>
    ''' Detail codes seen in this form: 0 shows details or enables a user, 1 adds a user or logs in,
    ''' 2 deletes, 5 duplicates. For 0 with a selection, and always for 2 and 5, the selected user's
    ''' data is copied into a new frmUserDetails. Otherwise UserN stays 0, and that 0 is what gets
    ''' passed on as tmpUser.
    ''' </summary>
    Private Sub MeUser(ByVal Detail As Byte)

        Dim n As Integer, tmpres As Byte
        Dim UserN As Integer

        Try
            Dim sSelName As String
            Dim UserForm As New frmUserDetails

            ' Code 0 only loads data when a row is selected. Codes 2 and 5 load data regardless of
            ' selection.
            If (Detail = 0 And lwUser.SelectedIndices.Count > 0) Or Detail = 2 Or Detail = 5 Then
                ' Leaves n at the first selected row, so only the first selected user is used.
                For n = 0 To lwUser.Items.Count - 1
                    If lwUser.Items.Item(n).Selected = True Then Exit For

                Next
                sSelName = lwUser.Items.Item(n).SubItems(1).Text

                ' StrUser entries are searched from index 2 upward in every lookup in this form.
                ' If the name matches none, n ends one past UBound.
                For n = 2 To UBound(StrUser)
                    If sSelName = StrUser(n).sName Then Exit For
                Next
                UserN = n

                UserForm.TxBUserN.Text = ""
                UserForm.TxBUserT.Text = ""
                UserForm.TxBPWtime.Text = ""
                UserForm.TxBPW1.Text = ""
                UserForm.TxBPW2.Text = ""

                UserForm.TxBUserN.Text = StrUser(UserN).sName
                UserForm.TxBUserT.Text = StrUser(UserN).sBeschreibung

                UserForm.cbActiveDirLogin.Checked = StrUser(UserN).bUseActiveDir

                'Bei Windows SubID nehmen lAktiv bis da is immer gültig
                If StrUser(UserN).Savedate = "" Then StrUser(UserN).Savedate = "0"

                ' An empty or non-positive Savedate is replaced by today's day count since the
                ' code's base date. At that point n still equals UserN, so the entry being shown
                ' is the one changed.
                If CInt(StrUser(UserN).Savedate) < 1 Then
                    StrUser(n).Savedate = Format(DateDiff(DateInterval.Day, #1/1/2000#, Now, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1), "")
                End If

                ' Savedate is a day offset from the base date. For example, "30" is shown as the
                ' long-date form of the day 30 days later.
                UserForm.TxBPWtime.Text = Format(DateAdd(DateInterval.Day, CInt(StrUser(UserN).Savedate), #1/1/2000#), "Long Date")


                ' Characters 1 to 10 of Userright map to lvFields items 0 to 9, checked only when
                ' the character is "1". For example, "1000000000" checks item 0 only. A shorter
                ' string leaves the missing positions unchecked, because Mid$ returns "" for them.
                For tmpres = 0 To 9
                    If Mid$(StrUser(UserN).Userright, tmpres + 1, 1) = "1" Then
                        UserForm.lvFields.Items.Item(tmpres).Checked = True
                    Else
                        UserForm.lvFields.Items.Item(tmpres).Checked = False
                    End If

                Next
                ' Item 10 uses inverted logic: it is checked when the 11th character is "0", and
                ' also when Userright has 10 or fewer characters.
                If StrUser(UserN).Userright.Length > 10 Then
                    UserForm.lvFields.Items.Item(10).Checked = StrUser(UserN).Userright.Substring(10, 1) = "0"
                Else
                    UserForm.lvFields.Items.Item(10).Checked = True
                End If
            End If

            ' A new user starts with item 10 checked, matching the default for a short rights
            ' string.
            If Detail = 1 Then UserForm.lvFields.Items.Item(10).Checked = True

            UserForm.StatusBarPanel1.Text = ""

            ' tmpUser and UserDetail are set through frmUserDetails itself, not through the
            ' UserForm instance. The details form reads the chosen user index and mode from there.
            frmUserDetails.tmpUser = UserN

            ' An empty session name, or one equal to language entry 000265, means nobody is logged
            ' in. The details window then acts as a login prompt: the name and password fields are
            ' cleared and the date field is masked and disabled, even if a user's data was just
            ' loaded.
            If sMeName = vbNullString Or sMeName = INI.ReadLanguageFile("[Event.Messages]", "000265") Then 'Anmeldung
                frmUserDetails.UserDetail = Detail
                UserForm.Panel3.Visible = False
                UserForm.Panel1.Visible = True
                UserForm.Panel2.Visible = True
                UserForm.TxBPW1.Text = ""
                UserForm.TxBPW2.Text = ""
                UserForm.TxBUserN.Text = ""
                UserForm.TxBPWtime.Text = "#######"
                UserForm.TxBPWtime.Enabled = False
                UserForm.BtnOK.Text = INI.ReadLanguageFile("[form.UserKey]", "000201")
                UserForm.Text = "HW4"

            Else
                'neu Benutzer eintragen
                frmUserDetails.UserDetail = Detail
                UserForm.TxBPW1.Text = ""
                UserForm.TxBPW2.Text = ""
                UserForm.StatusBarPanel1.Text = INI.ReadLanguageFile("[form.UserKey]", "000202")
                ' With a user logged in, the window is locked to 336x128 and panels 1 and 2 are
                ' hidden, leaving only the password entry visible.
                UserForm.Size = New Size(336, 128)
                UserForm.MaximumSize = New Size(336, 128)
                UserForm.MinimumSize = New Size(336, 128)
                UserForm.Text = "[" & sMeName & "]"
                UserForm.Panel1.Visible = False
                UserForm.Panel2.Visible = False
                ' In this branch, delete is handed to the details form as mode 3 instead of 2.
                If Detail = 2 Then
                    UserForm.Panel1.Visible = False
                    UserForm.Panel2.Visible = False
                    frmUserDetails.UserDetail = 3
                End If
                UserForm.BtnOK.Text = INI.ReadLanguageFile("[form.UserKey]", "000203")
            End If

            UserForm.Show()
            UserForm.BringToFront()
            UserForm.TxBPW.Focus()

            ' This list form closes once the details window is shown. It must be reopened to
            ' reflect any changes.
            Me.Close()


        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' Localizes the menus, then shows the active-user view. In the login state it goes straight to
    ''' the login prompt via MeUser(1), which also closes this form.
    ''' </summary>
    Private Sub frmUser_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load


        Try
            'Init Lang

            initMe()
            Me.Text = "[" & sMeName & "]"
            'init Show all User
            mnuViewActive.Checked = True
            MnuViewDeleted.Checked = False
            MnuAll.Checked = False
            ' Mode 0 is the active view, matching the checked menu item set just above. The list
            ' is still empty at load, so no Clear is needed first.
            mnuShowAllUser(0)
            'Login Form Init
            If sMeName = INI.ReadLanguageFile("[Event.Messages]", "000265") Then
                MeUser(1)
            End If

            'Info bei AutoRun und Login Bugzila 262
            If sMeName = "autorun" Then
                ' The autorun session never gets the detail menu. The login state leaves the item
                ' as the designer set it.
                MnuUdetail.Enabled = False
            ElseIf sMeName <> INI.ReadLanguageFile("[Event.Messages]", "000265") Then
                MnuUdetail.Enabled = True
            End If


        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Subs Init"
    ''' <summary>
    ''' initialisierung of Menu
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub initMe()
        ' Menu and column captions all come from the [form.UserKey] section of the language file,
        ' keyed by the numbers shown.
        Try
            'read actual language
            mnuDatei.Text = INI.ReadLanguageFile("[form.UserKey]", "000250")
            mnuClose.Text = INI.ReadLanguageFile("[form.UserKey]", "000251")

            mnuView.Text = INI.ReadLanguageFile("[form.UserKey]", "000260")
            mnuViewActive.Text = INI.ReadLanguageFile("[form.UserKey]", "000261")
            MnuViewDeleted.Text = INI.ReadLanguageFile("[form.UserKey]", "000262")
            MnuAll.Text = INI.ReadLanguageFile("[form.UserKey]", "000263")

            MnuUser.Text = INI.ReadLanguageFile("[form.UserKey]", "000270")
            MnuUdetail.Text = INI.ReadLanguageFile("[form.UserKey]", "000271")
            MnuUserChange.Text = INI.ReadLanguageFile("[form.UserKey]", "000272")
            mnuUlogout.Text = INI.ReadLanguageFile("[form.UserKey]", "000273")
            MnuUadd.Text = INI.ReadLanguageFile("[form.UserKey]", "000274")
            mnuUdelet.Text = INI.ReadLanguageFile("[form.UserKey]", "000275")
            mnuDisableUser.Text = INI.ReadLanguageFile("[form.UserKey]", "000276")
            mnuEnableUser.Text = INI.ReadLanguageFile("[form.UserKey]", "000277")
            mnuDuplicateUser.Text = INI.ReadLanguageFile("[form.UserKey]", "000519")
            mnuForcePWChange.Text = INI.ReadLanguageFile("[form.UserKey]", "000522")

            Button1.Text = INI.ReadLanguageFile("[form.UserKey]", "000280")

            lwUser.Columns.Item(0).Text = INI.ReadLanguageFile("[form.UserKey]", "000281")
            lwUser.Columns.Item(1).Text = INI.ReadLanguageFile("[form.UserKey]", "000282")
            lwUser.Columns.Item(2).Text = INI.ReadLanguageFile("[form.UserKey]", "000283")

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' initialisierung of Item list User
    ''' </summary>
    ''' <param name="UMod">chosse modi of Display</param>
    ''' <remarks></remarks>
    Public Sub mnuShowAllUser(ByVal UMod As Byte)

        ' UMod 0 shows users whose lCode is not "0", 1 shows all users, and 2 shows only users
        ' with lCode "0". Items are added without clearing the list, so callers must call
        ' lwUser.Items.Clear() first when refilling.
        Try
            'Benutzer auflisten
            Dim actUser As System.Windows.Forms.ListViewItem 'zuerst alle Benutzer aufführen

            ' Index 2 is the first user slot, the same start used by every lookup in this form.
            For n = 2 To UBound(StrUser)

                actUser = New ListViewItem

                IgnoreEvent = True
                If StrUser(n).sName = sMeName Then
                    'bei Windoows markieren
                    actUser.Text = INI.ReadLanguageFile("[form.UserKey]", "000204")
                End If

                ' The status caption is overwritten step by step, so later rules win. A first
                ' Userright character of "1" gives the admin text.
                If Mid$(StrUser(n).Userright, 1, 1) = "1" Then

                    'Administrator
                    actUser.Text = INI.ReadLanguageFile("[form.UserKey]", "000205")
                Else
                    'kein Administrator
                    actUser.Text = INI.ReadLanguageFile("[form.UserKey]", "000206")
                End If

                ' The current user's caption overrides the admin or non-admin text.
                If StrUser(n).sName = sMeName Then
                    'bei Windoows markieren
                    actUser.Text = INI.ReadLanguageFile("[form.UserKey]", "000204")

                End If

                ' lCode "0" and "-1" override everything. For example, a logged-in admin whose
                ' lCode is "-1" is shown with text 000208.
                If StrUser(n).lCode = "0" Then
                    actUser.Text = INI.ReadLanguageFile("[form.UserKey]", "000207")
                ElseIf StrUser(n).lCode = "-1" Then
                    actUser.Text = INI.ReadLanguageFile("[form.UserKey]", "000208")
                End If

                ' Non-admins only ever see their own row, in every view.
                If UMod = 0 And StrUser(n).lCode <> "0" Then
                    If (bAdministrator = True) Or (StrUser(n).sName = sMeName) Then 'Mod 0 nur gültige Benutzer
                        actUser.SubItems.Add(StrUser(n).sName)
                        actUser.SubItems.Add(StrUser(n).sBeschreibung)
                        ' Inserting at position 0 lists users in reverse array order.
                        lwUser.Items.Insert(0, actUser)
                    End If
                End If
                'alle Benutzer
                If UMod = 1 Then
                    If (bAdministrator = True) Or (StrUser(n).sName = sMeName) Then
                        actUser.SubItems.Add(StrUser(n).sName)
                        actUser.SubItems.Add(StrUser(n).sBeschreibung)
                        lwUser.Items.Insert(0, actUser)
                    End If
                End If
                'gelöschte Benutzer
                If UMod = 2 And StrUser(n).lCode = "0" Then
                    If (bAdministrator = True) Or (StrUser(n).sName = sMeName) Then
                        actUser.SubItems.Add(StrUser(n).sName)
                        actUser.SubItems.Add(StrUser(n).sBeschreibung)
                        lwUser.Items.Insert(0, actUser)
                    End If
                End If
            Next

            ' The view, add, delete, duplicate and force-password menus depend only on the
            ' session's bAdministrator flag.
            If bAdministrator = True Then
                mnuView.Enabled = True
                MnuUadd.Enabled = True
                mnuUdelet.Enabled = True
                mnuDuplicateUser.Enabled = True
                mnuForcePWChange.Enabled = True
            Else
                mnuView.Enabled = False
                MnuUadd.Enabled = False
                mnuUdelet.Enabled = False
                mnuDuplicateUser.Enabled = False
                mnuForcePWChange.Enabled = False
            End If

            ' Preselects the current user's row. Delete stays enabled only for an admin whose row
            ' is the only one in the list.
            For n = 0 To lwUser.Items.Count - 1
                If lwUser.Items(n).SubItems(1).Text = sMeName Then
                    lwUser.Items.Item(n).Selected = True
                    'Windows mnuUlöschen after1_click
                    If lwUser.Items.Count - 1 < 1 And CBool(bAdministrator) Then
                        mnuUdelet.Enabled = True
                        Exit For
                    Else
                        mnuUdelet.Enabled = False
                        Exit For
                    End If
                End If
            Next

            Me.BringToFront()
            IgnoreEvent = False

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub
#End Region

#Region "User Menu"
    Private Sub Button1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button1.Click
        Try
            Me.Close()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MnuUdetail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MnuUdetail.Click
        Try
            MeUser(0)

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub mnuUlogout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUlogout.Click
        Try
            ' Event code 330 is logged under the old name before the session name is cleared.
            INI.WriteUserEvt(Now, 330, sMeName)
            sMeName = ""
            bAdministrator = "False"
            Administrator = False
            sUserright = ""
            ' Flags the change for code that reads SettingHasChanged. The user-change path calls
            ' CheckCode(True) instead of setting this.
            SettingHasChanged = True
            Me.Close()

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MnuUserChange_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MnuUserChange.Click
        Try
            INI.WriteUserEvt(Now, 330, sMeName)
            sMeName = ""
            bAdministrator = "False"
            Administrator = False
            sUserright = ""
            ' Runs after the session is cleared and before the form closes and UserRightsChanged
            ' is raised, so listeners see the new state.
            CheckCode(True)
            Me.Close()
            RaiseEvent UserRightsChanged()

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub mnuUdelet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUdelet.Click
        Try
            ' Delete goes through the details window, which MeUser switches to mode 3 when someone
            ' is logged in.
            MeUser(2)

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MnuUadd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MnuUadd.Click
        Try
            ' Add uses code 1, which loads no existing user and pre-checks item 10.
            MeUser(1)

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub mnuViewActive_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewActive.Click
        Try
            mnuViewActive.Checked = True
            MnuViewDeleted.Checked = False
            MnuAll.Checked = False
            ' The list must be cleared first because mnuShowAllUser only appends.
            lwUser.Items.Clear()
            mnuShowAllUser(0)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MnuViewDeleted_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MnuViewDeleted.Click
        Try
            mnuViewActive.Checked = False
            MnuViewDeleted.Checked = True
            MnuAll.Checked = False
            lwUser.Items.Clear()
            mnuShowAllUser(2)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MnuAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MnuAll.Click
        Try
            mnuViewActive.Checked = False
            MnuViewDeleted.Checked = False
            MnuAll.Checked = True
            lwUser.Items.Clear()
            mnuShowAllUser(1)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' find Username with Name (input) 
    ''' </summary>
    ''' <param name="userName">User name</param>
    ''' <returns>userindex</returns>
    ''' <remarks></remarks>
    Private Function GetUserIndex(ByVal userName As String) As Integer

        ' Returns -1 when no entry from index 2 onward has this name. For example, an unknown name
        ' gives -1, and callers test for a value greater than 0.
        Dim tempIndex As Integer = -1

        For n As Integer = 2 To StrUser.Length - 1 'Max User DB
            If StrUser(n).sName = userName Then
                tempIndex = n
                Exit For
            End If
        Next

        Return tempIndex

    End Function

    ''' <summary>
    ''' find out User status and change the sub menu item
    ''' </summary>
    ''' <param name="sender">The object </param>
    ''' <param name="e">The Event that is fired</param>
    ''' <remarks></remarks>
    Private Sub lwUser_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lwUser.SelectedIndexChanged

        Try
            ' Every action menu is enabled first and then narrowed by the checks below. With no
            ' selection, all of them are disabled.
            If lwUser.SelectedIndices.Count > 0 Then

                If sMeName = "autorun" Then
                    MnuUdetail.Enabled = False
                Else
                    MnuUdetail.Enabled = True
                End If

                mnuUdelet.Enabled = True
                mnuDisableUser.Enabled = True
                mnuEnableUser.Enabled = True
                mnuDuplicateUser.Enabled = True
                mnuForcePWChange.Enabled = True

                For n = 0 To lwUser.Items.Count - 1
                    If lwUser.Items(n).Selected = True Then
                        ' Users cannot delete their own account while other users are listed, and
                        ' cannot force their own password change.
                        If lwUser.Items(n).SubItems(1).Text = sMeName And lwUser.Items.Count > 1 Then mnuUdelet.Enabled = False
                        If lwUser.Items(n).SubItems(1).Text = sMeName Then mnuForcePWChange.Enabled = False

                        Dim usrIndex As Integer = GetUserIndex(lwUser.Items(n).SubItems(1).Text)

                        ' An lCode of "0" blocks every action except details. "-1" still allows
                        ' enable and delete. Any other lCode allows everything except enable,
                        ' minus disabling oneself and forcing a password change for an Active
                        ' Directory user.
                        If usrIndex > 0 Then
                            With StrUser(usrIndex)

                                If .lCode = "0" Then
                                    mnuUdelet.Enabled = False
                                    mnuDisableUser.Enabled = False
                                    mnuEnableUser.Enabled = False
                                    mnuDuplicateUser.Enabled = False
                                    mnuForcePWChange.Enabled = False
                                ElseIf .lCode = "-1" Then
                                    mnuDisableUser.Enabled = False
                                    mnuDuplicateUser.Enabled = False
                                    mnuForcePWChange.Enabled = False
                                Else
                                    mnuEnableUser.Enabled = False

                                    ' currently logged on user can't disable himself
                                    If .sName = sMeName Then
                                        mnuDisableUser.Enabled = False
                                    End If

                                    ' passwort is virtual for ActiveDir => no own user 
                                    If .bUseActiveDir Then
                                        mnuForcePWChange.Enabled = False
                                    End If
                                End If

                            End With
                        End If

                        ' not admin, cannot activate an account
                        usrIndex = GetUserIndex(sMeName)
                        ' This uses the current user's own StrUser entry, not the global
                        ' bAdministrator flag, to decide whether enable is offered.
                        If Not CBool(StrUser(usrIndex).bAdministrator) Then
                            mnuEnableUser.Enabled = False
                        End If

                        ' Admins keep duplicate. Non-admins lose it below. Only the first selected
                        ' row is evaluated.
                        If CBool(StrUser(usrIndex).bAdministrator) Then
                            Exit For
                        End If
                        mnuDuplicateUser.Enabled = False
                        Exit For

                    End If
                Next
            Else
                mnuEnableUser.Enabled = False
                mnuDisableUser.Enabled = False
                mnuUdelet.Enabled = False
                MnuUdetail.Enabled = False
                mnuDuplicateUser.Enabled = False
                mnuForcePWChange.Enabled = False
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Disable the selected user
    ''' </summary>
    ''' <param name="sender">the object that fires the event</param>
    ''' <param name="e">the Event that is fired</param>
    ''' <remarks></remarks>
    Private Sub mnuDisableUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDisableUser.Click

        Try

            ' Acts on the first selected row only.
            If lwUser.SelectedIndices.Count < 1 Then Exit Sub

            Dim usrIndex As Integer = GetUserIndex(lwUser.SelectedItems(0).SubItems(1).Text)

            If usrIndex > 0 Then
                If StrUser(usrIndex).lCode <> "0" Then
                    ' Users with lCode "0" are left unchanged. This handler changes only the
                    ' in-memory StrUser entry and the row caption.
                    StrUser(usrIndex).lCode = "-1"
                    lwUser.SelectedItems(0).Text = INI.ReadLanguageFile("[form.UserKey]", "000208")
                    ' Re-running the selection handler refreshes the menu states for the new "-1"
                    ' status, for example enabling Enable and disabling Disable.
                    lwUser_SelectedIndexChanged(lwUser, New System.EventArgs)
                End If
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Enable the selected user
    ''' </summary>
    ''' <param name="sender">the object that fires the event</param>
    ''' <param name="e">the Event that is fired</param>
    ''' <remarks></remarks>
    Private Sub mnuEnableUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEnableUser.Click

        Dim myUser As New frmUserDetails

        Try

            ' Enabling is done in the details window, opened in mode 0 for the selected user.
            MeUser(0) ' call the old sub

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub mnuDuplicateUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDuplicateUser.Click

        ' Duplicate opens the details window filled with the selected user's data under code 5.
        ' Errors are caught inside MeUser.
        MeUser(5)

    End Sub

    Private Sub mnuForcePWChange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuForcePWChange.Click


        Dim result As MsgBoxResult
        Dim strTitle As String = INI.ReadLanguageFile("[form.UserKey]", "000522")

        ' The question is asked before the selection is checked, so the answer is discarded when
        ' zero or several rows are selected.
        result = MsgBox(INI.ReadLanguageFile("[form.UserKey]", "000523"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, strTitle)


        If lwUser.SelectedItems.Count = 1 Then
            Dim selUserName As String = lwUser.SelectedItems(0).SubItems(1).Text

            For i As Integer = 2 To UBound(StrUser)

                If selUserName = StrUser(i).sName Then

                    ' A Yes answer sets the force-change flag and No clears it, on every StrUser
                    ' entry whose name matches.
                    StrUser(i).bForceChange = (result = MsgBoxResult.Yes)

                End If

            Next
        End If


    End Sub

#End Region

End Class
