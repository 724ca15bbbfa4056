Imports System.IO
Imports System.Reflection
Imports HW4

''' <summary>
''' 005's screens as the program opens them: the log-in (Var.CheckCode and frmCheckKey), the text
''' file viewer, and the handlers of frmAdjust, frmsys and frmFlex. The settings and language come
''' from HW4.INI and language\ beside HW4.exe; the global state that a test changes is restored.
''' </summary>
Public Class FormsTests

#Region "Log-in"

    Private Shared Function SaveLogIn() As Object()
        Return New Object() {IniFile.StrUser, Var.sMeName, Var.sUserID, Var.sMeDescript, Var.bAdministrator, Var.Administrator,
                             Var.sUserright, Var.UserOK, Var.PwOK, IniFile.StrHW4Set.iUserNr, Var.SettingHasChanged}
    End Function

    Private Shared Sub RestoreLogIn(ByVal S As Object())
        IniFile.StrUser = CType(S(0), IniFile.tsUser())
        Var.sMeName = CStr(S(1)) : Var.sUserID = CStr(S(2)) : Var.sMeDescript = CStr(S(3))
        Var.bAdministrator = CStr(S(4)) : Var.Administrator = CBool(S(5)) : Var.sUserright = CStr(S(6))
        Var.UserOK = CBool(S(7)) : Var.PwOK = CBool(S(8)) : IniFile.StrHW4Set.iUserNr = CInt(S(9)) : Var.SettingHasChanged = CBool(S(10))
    End Sub

    ''' <summary>The fixed entries 0 and 1 and user 2 "Meier" with the password "geheim", hashed as frmUserDetails stores it.</summary>
    Private Shared Sub SetUser()
        Dim Users(2) As IniFile.tsUser
        Users(2).sName = "Meier"
        Users(2).sBeschreibung = "Labor"
        Users(2).lCode = Var.CalcPasswordHash(2, "geheim", True)
        Users(2).Userright = "0100000000"
        Users(2).bAdministrator = "False"
        IniFile.StrUser = Users
    End Sub

    ''' <summary>
    ''' Var.CheckCode (the start and the change of user) asks through frmCheckKey; the right
    ''' password makes Meier the current user with his rights.
    ''' </summary>
    <Fact>
    Public Sub LogInWithTheRightPasswordSetsTheUserAndHisRights()
        LoadSettings()
        Dim Saved = SaveLogIn()
        Dim Ticks As Integer = 0
        Dim Driver As New Timer With {.Interval = 200}
        AddHandler Driver.Tick, Sub()
                                    Ticks += 1
                                    Dim Dlg As frmCheckKey = Application.OpenForms.OfType(Of frmCheckKey).FirstOrDefault
                                    If Dlg Is Nothing Then Exit Sub
                                    If Ticks > 50 Then Dlg.Close() : Exit Sub
                                    C(Of TextBox)(Dlg, "TxBName").Text = "Meier"
                                    C(Of TextBox)(Dlg, "TxBPW").Text = "geheim"
                                    C(Of Button)(Dlg, "BtnOK").PerformClick()
                                End Sub
        Try
            SetUser()
            Var.sMeName = "" : Var.UserOK = False : Var.sUserright = ""
            Driver.Start()
            Var.CheckCode(True)

            Assert.True(Var.UserOK)
            Assert.Equal("Meier", Var.sMeName)
            Assert.Equal(2, IniFile.StrHW4Set.iUserNr)
            Assert.True(Var.meRight(CType(1, Var.eUserRights)))
            Assert.False(Var.meRight(CType(0, Var.eUserRights)))
        Finally
            Driver.Stop()
            RestoreLogIn(Saved)
        End Try
    End Sub

    ''' <summary>
    ''' A wrong password is refused with its message and logs nobody in; the third wrong one ends
    ''' the dialog with Cancel, which CheckCode reads as a failed log-in.
    ''' </summary>
    <Fact>
    Public Sub WrongPasswordIsRefusedAndTheThirdEndsTheDialog()
        LoadSettings()
        Dim Saved = SaveLogIn()
        Dim Dlg As New frmCheckKey
        Try
            SetUser()
            Var.sMeName = "" : Var.UserOK = False
            Dlg.Show()
            Application.DoEvents()
            C(Of TextBox)(Dlg, "TxBName").Text = "Meier"
            C(Of TextBox)(Dlg, "TxBPW").Text = "Geheim"
            C(Of Button)(Dlg, "BtnOK").PerformClick()

            Assert.False(Dlg.IsDisposed)
            Assert.Equal(Var.INI.ReadLanguageFile("[form.UserKey]", "000006"), C(Of Label)(Dlg, "lblError").Text)
            Assert.False(Var.UserOK)
            Assert.False(Var.PwOK)
            Assert.Equal("", Var.sMeName)

            C(Of Button)(Dlg, "BtnOK").PerformClick()
            C(Of Button)(Dlg, "BtnOK").PerformClick()
            Assert.Equal(DialogResult.Cancel, Dlg.DialogResult)
            Assert.Equal(3, Dlg.Logging)
            Assert.False(Var.UserOK)
        Finally
            If Not Dlg.IsDisposed Then Dlg.Dispose()
            RestoreLogIn(Saved)
        End Try
    End Sub

    ''' <summary>
    ''' A cancelled log-in at the start leaves the "no user" text as the name (frmMain's Load); with
    ''' users that have passwords, Extras > Benutzer then asks for the log-in and opens no user
    ''' setup, so nobody can create a user without logging in.
    ''' </summary>
    <Fact>
    Public Sub UserSetupAfterACancelledLogInAsksForTheLogIn()
        LoadSettings()
        Dim Saved = SaveLogIn()
        Dim Asked As Integer = 0
        Dim Driver As New Timer With {.Interval = 200}
        AddHandler Driver.Tick, Sub()
                                    For Each Dlg In Application.OpenForms.OfType(Of frmCheckKey).ToArray
                                        Asked += 1 : Dlg.Close()
                                    Next
                                End Sub
        Dim MainType As Type = GetType(IniFile).Assembly.GetType("HW4.frmMain")
        Dim Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim Main As Form = DirectCast(Runtime.Serialization.FormatterServices.GetUninitializedObject(MainType), Form)
        Try
            SetUser()
            Var.sMeName = Var.INI.ReadLanguageFile("[Event.Messages]", "000265") : Var.UserOK = False
            Driver.Start()
            MainType.GetMethod("MenuItem450_Click", Flags).Invoke(Main, {Nothing, EventArgs.Empty})
            Application.DoEvents()

            Assert.Equal(1, Asked)
            Assert.Empty(Application.OpenForms.OfType(Of frmUser))
            Assert.Empty(Application.OpenForms.OfType(Of frmUserDetails))
            Assert.False(Var.UserOK)
        Finally
            Driver.Stop()
            For Each F In Application.OpenForms.Cast(Of Form).Where(Function(x) TypeOf x Is frmUser OrElse TypeOf x Is frmUserDetails).ToArray
                F.Dispose()
            Next
            RestoreLogIn(Saved)
        End Try
    End Sub

    ''' <summary>
    ''' A user flagged to change the password (frmUser) logs in: after the right password the
    ''' change form comes, and the new password's hash, its valid-until day and the cleared flag
    ''' are stored for the user, who is then logged in.
    ''' </summary>
    <Fact>
    Public Sub FlaggedUserChangesThePasswordAtLogIn()
        LoadSettings()
        Dim Saved = SaveLogIn()
        Dim OldReadOnly As Boolean = Var.INI.ReadOnlyMode
        Dim Changed As Boolean = False, Ticks As Integer = 0
        Dim Driver As New Timer With {.Interval = 200}
        AddHandler Driver.Tick, Sub()
                                    Ticks += 1
                                    Dim Details As frmUserDetails = Application.OpenForms.OfType(Of frmUserDetails).FirstOrDefault
                                    If Ticks > 50 Then
                                        For Each F In Application.OpenForms.Cast(Of Form).Reverse.ToArray : F.Close() : Next
                                    ElseIf Details IsNot Nothing Then
                                        Changed = True
                                        C(Of TextBox)(Details, "TxBPW1").Text = "neuGeheim9"
                                        C(Of TextBox)(Details, "TxBPW2").Text = "neuGeheim9"
                                        Details.BeginInvoke(New MethodInvoker(AddressOf C(Of Button)(Details, "BtnOK").PerformClick))
                                        Exit Sub
                                    End If
                                    Dim Dlg As frmCheckKey = Application.OpenForms.OfType(Of frmCheckKey).FirstOrDefault
                                    If Dlg Is Nothing OrElse Not Dlg.Visible Then Exit Sub
                                    If Changed Then Dlg.Close() : Exit Sub
                                    C(Of TextBox)(Dlg, "TxBName").Text = "Meier"
                                    C(Of TextBox)(Dlg, "TxBPW").Text = "geheim"
                                    ' the click runs after this tick: the change form that it opens needs the timer
                                    Dlg.BeginInvoke(New MethodInvoker(AddressOf C(Of Button)(Dlg, "BtnOK").PerformClick))
                                End Sub
        Try
            SetUser()
            IniFile.StrUser(2).bForceChange = True
            IniFile.StrUser(2).Userright = "1100000000" ' an administrator stays
            IniFile.StrUser(2).bAdministrator = "True"
            Var.INI.ReadOnlyMode = True ' no HW4.INI is written
            Var.sMeName = "" : Var.UserOK = False
            Driver.Start()
            Var.CheckCode(True)

            Assert.True(Changed)
            Assert.Equal("Meier", Var.sMeName)
            Assert.True(Var.UserOK)
            Assert.False(IniFile.StrUser(2).bForceChange)
            Assert.Equal(Var.CalcPasswordHash(2, "neuGeheim9", True), IniFile.StrUser(2).lCode)
            Assert.Equal(CStr(DateDiff(DateInterval.Day, New Date(2000, 1, 1), Now) + IniFile.StrHW4Set.iChangeNow), IniFile.StrUser(2).Savedate)
        Finally
            Driver.Stop()
            Var.INI.ReadOnlyMode = OldReadOnly
            RestoreLogIn(Saved)
        End Try
    End Sub

    ''' <summary>
    ''' Benutzer löschen (frmUserDetails in mode 3, after the password) for another user who logs
    ''' in through Active Directory: the user stays blocked (code "0") and is not stored again.
    ''' </summary>
    <Fact>
    Public Sub DeletedActiveDirectoryUserStaysBlocked()
        LoadSettings()
        Dim Saved = SaveLogIn()
        Dim OldDetail As Byte = frmUserDetails.UserDetail
        Dim Details As New frmUserDetails
        Try
            SetUser()
            ReDim Preserve IniFile.StrUser(3)
            IniFile.StrUser(3).sName = "Huber"
            IniFile.StrUser(3).Userright = "0100000000"
            IniFile.StrUser(3).bUseActiveDir = True
            IniFile.StrUser(3).lCode = Var.CalcPasswordHash(3, "ACTIVEDIR", True)
            Var.sMeName = "Meier"
            frmUserDetails.UserDetail = 3
            C(Of TextBox)(Details, "TxBUserN").Text = "Huber"
            C(Of TextBox)(Details, "TxBUserN").Enabled = False
            C(Of CheckBox)(Details, "cbActiveDirLogin").Checked = True
            GetType(frmUserDetails).GetMethod("Change", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Details, Nothing)

            Assert.Equal("0", IniFile.StrUser(3).lCode)
        Finally
            frmUserDetails.UserDetail = OldDetail
            Details.Dispose()
            For Each F In Application.OpenForms.OfType(Of frmUser).ToArray
                F.Dispose()
            Next
            RestoreLogIn(Saved)
        End Try
    End Sub

    ''' <summary>
    ''' The only administrator edits his own account (mode 0) and unticks the administrator right:
    ''' that is refused, so one administrator is kept.
    ''' </summary>
    <Fact>
    Public Sub OnlyAdministratorCannotTakeHisOwnRightAway()
        LoadSettings()
        Dim Saved = SaveLogIn()
        Dim OldDetail As Byte = frmUserDetails.UserDetail
        Dim Details As New frmUserDetails
        Try
            SetUser()
            IniFile.StrUser(2).Userright = "1100000000"
            IniFile.StrUser(2).bAdministrator = "True"
            Var.sMeName = "Meier"
            frmUserDetails.UserDetail = 0
            C(Of TextBox)(Details, "TxBUserN").Text = "Meier"
            C(Of TextBox)(Details, "TxBUserN").Enabled = False
            C(Of TextBox)(Details, "TxBPW1").Text = "neuGeheim9"
            C(Of TextBox)(Details, "TxBPW2").Text = "neuGeheim9"
            C(Of ListView)(Details, "lvFields").Items(0).Checked = False
            GetType(frmUserDetails).GetMethod("Change", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Details, Nothing)

            Assert.Equal("1100000000", IniFile.StrUser(2).Userright)
            Assert.Equal(Var.INI.ReadLanguageFile("[form.UserKey]", "000510"), C(Of StatusBar)(Details, "StatusBar1").Panels(0).Text)
        Finally
            frmUserDetails.UserDetail = OldDetail
            Details.Dispose()
            For Each F In Application.OpenForms.OfType(Of frmUser).ToArray
                F.Dispose()
            Next
            RestoreLogIn(Saved)
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' The viewer shows the lines of its file; a file without a good checksum (AddChkSum) is
    ''' marked with the warning, a signed one is not.
    ''' </summary>
    <Fact>
    Public Sub TextFileViewerShowsTheLinesAndMarksAnUnsignedFile()
        LoadSettings()
        Dim FileName As String = Path.Combine(Path.GetTempPath(), "FormsTests_" & Guid.NewGuid.ToString("N") & ".txt")
        Try
            File.WriteAllLines(FileName, {"Protocol HP23", "Serial 0061234567", "Humidity 45.2 %rh"}, Text.Encoding.Default)
            Using Viewer As New frmShowTextFile(FileName)
                Viewer.Show()
                Application.DoEvents()
                Assert.Equal({"Protocol HP23", "Serial 0061234567", "Humidity 45.2 %rh"}, C(Of TextBox)(Viewer, "txtFile").Lines.Take(3).ToArray)
                Assert.Equal(Path.GetFileName(FileName), Viewer.Text)
                Assert.Equal(Var.INI.ReadLanguageFile("[form.frmShowTextFile]", "000022") & "!", Viewer.Controls.OfType(Of StatusStrip).First.Items("lblStatus").Text)
            End Using

            Var.INI.AddChkSum(FileName, False)
            Using Viewer As New frmShowTextFile(FileName)
                Viewer.Show()
                Application.DoEvents()
                Assert.Equal("Protocol HP23", C(Of TextBox)(Viewer, "txtFile").Lines(0))
                Assert.Equal("", Viewer.Controls.OfType(Of StatusStrip).First.Items("lblStatus").Text)
            End Using
        Finally
            File.Delete(FileName)
        End Try
    End Sub

    ''' <summary>
    ''' Info über (frmabout) shows HW4's version and its copyright with the current year in place of {0}.
    ''' </summary>
    <Fact>
    Public Sub AboutBoxShowsTheVersionAndTheCopyrightOfTheYear()
        LoadSettings()
        Using About As New frmabout
            About.Show()
            Assert.Matches("^Version [1-9][0-9]*\.[0-9]+\.[0-9]+$", C(Of Label)(About, "LblVers").Text)
            Assert.Matches("^BRASATRA .*" & Now.Year & "$", C(Of Label)(About, "LblC").Text)
        End Using
    End Sub

#Region "Device forms"

    ''' <summary>frmAdjust as frmMain opens it for a unit; Cancel closes it.</summary>
    <Fact>
    Public Sub AdjustCancelClosesTheForm()
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Try
            SetUnit("127.0.0.1:1", "F", 0)
            IniFile.StrUnit(1).bAvailable = False
            Dim Adjust As New frmAdjust(1)
            Adjust.Show()
            Application.DoEvents()
            Assert.True(Adjust.Visible)

            C(Of Button)(Adjust, "BtnCancel").PerformClick()
            Application.DoEvents()
            Assert.True(Adjust.IsDisposed)
        Finally
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
        End Try
    End Sub

    ''' <summary>
    ''' frmsys reads a HygroLog NT (the stand-in) on open; selecting a node of its tree shows that
    ''' node's page only, and an output node the page of the outputs with its own group.
    ''' </summary>
    <Fact>
    Public Sub SysTreeSelectionShowsThePageOfTheNode()
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim Stub As New DeviceStub.Server(New DeviceStub.NtInstrument())
        Stub.Start(0)
        Dim Boxes As Integer = 0
        Dim Guard As Timer = CloseMessageBoxes(Sub() Boxes += 1)
        Dim Sys As frmsys = Nothing
        Try
            SetUnit("127.0.0.1:" & Stub.Port, "L", 1)
            Sys = New frmsys(1)
            Sys.Show()
            Application.DoEvents()
            Assert.Equal(0, Boxes)
            Assert.False(Sys.IsDisposed)

            Dim Values As TreeNode = C(Of TreeView)(Sys, "TrvSYS").Nodes.Cast(Of TreeNode).First(Function(N) N.Text = Var.INI.ReadLanguageFile("[form.sys]", "000003"))
            C(Of TreeView)(Sys, "TrvSYS").SelectedNode = Values
            Application.DoEvents()
            Assert.True(Sys.Panel1d.Visible)
            Assert.False(Sys.Panel1a.Visible)
            Assert.False(Sys.Panel1h.Visible)

            Dim Out2 As TreeNode = C(Of TreeView)(Sys, "TrvSYS").Nodes.Cast(Of TreeNode).SelectMany(Function(N) N.Nodes.Cast(Of TreeNode)).First(Function(N) N.Text = Var.INI.ReadLanguageFile("[form.sys]", "000017"))
            C(Of TreeView)(Sys, "TrvSYS").SelectedNode = Out2
            Application.DoEvents()
            Assert.True(Sys.Panel1h.Visible)
            Assert.True(C(Of Control)(Sys, "GrpBF2").Visible)
            Assert.False(C(Of Control)(Sys, "GrpBF1").Visible)
            Assert.False(Sys.Panel1d.Visible)
        Finally
            Guard.Stop()
            If Sys IsNot Nothing AndAlso Not Sys.IsDisposed Then Sys.Dispose()
            Stub.Stop()
            Var.ComportIsUsed = False
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
        End Try
    End Sub

    ''' <summary>
    ''' frmFlex's OK writes the settings to the unit (there is no Flex stand-in): when the unit does
    ''' not answer, the form stays open and shows the error. The form is not shown, as its open
    ''' would ask to retry the failed read; the click goes through the button's Handles clause.
    ''' </summary>
    <Fact>
    Public Sub FlexOkWithAnUnreachableUnitKeepsTheFormAndShowsTheError()
        LoadSettings()
        Dim Units = IniFile.StrUnit, Db = Var.StrMyUnitDB
        Dim Free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Free.Start()
        Dim Port As Integer = CType(Free.LocalEndpoint, Net.IPEndPoint).Port
        Free.Stop()
        Dim Flex As frmFlex = Nothing
        Try
            SetUnit("127.0.0.1:" & Port, "F", 0)
            Flex = New frmFlex(1)
            GetType(Button).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(C(Of Button)(Flex, "BtnOK"), {EventArgs.Empty})

            Assert.False(Flex.IsDisposed)
            Assert.Equal(Var.INI.ReadLanguageFile("[form.sys]", "000038"), C(Of Label)(Flex, "lblInfoProg").Text)
            Assert.Equal(Drawing.Color.Red, C(Of Label)(Flex, "lblInfoProg").ForeColor)
            Assert.False(Var.ComportIsUsed)
        Finally
            If Flex IsNot Nothing AndAlso Not Flex.IsDisposed Then Flex.Dispose()
            Var.ComportIsUsed = False
            IniFile.StrUnit = Units : Var.StrMyUnitDB = Db
        End Try
    End Sub

#End Region

End Class
