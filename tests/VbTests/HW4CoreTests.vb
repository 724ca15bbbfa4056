Imports System.IO
Imports System.Text
Imports HW4

''' <summary>
''' HW4's settings file (IniFile), its language file, the log-in rules, the audit trail of user
''' events, the checksums of protocol files and the error log (Var). The settings are shared by the
''' whole program; each test puts back what it changes.
''' </summary>
<Collection("HW4 globals")>
Public Class HW4CoreTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own temporary folder named by a fresh GUID, so files written by
    ''' one test never meet those of another; Dispose deletes it again.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "hw4core_" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' Refers to the shared Var.INI, not a private copy, so every setting changed through it is
    ''' seen by the whole program and has to be put back by the test that changed it.
    ''' </summary>
    Private ReadOnly Ini As IniFile

    Public Sub New()
        Directory.CreateDirectory(Folder)
        ' Creates the shared IniFile only when none exists yet, so an instance already set up is
        ' reused rather than replaced.
        If Var.INI Is Nothing Then Var.INI = New IniFile()
        Ini = Var.INI
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            ' A failed delete is swallowed, so a file still held open cannot fail a test that has
            ' already passed; the folder may then stay behind.
            Directory.Delete(Folder, True)
        Catch
        End Try
    End Sub

    <Fact>
    Public Sub SettingsOfAUnit_AreWrittenToHW4Ini_AndReadBack()
        ' Saves every shared structure that the Finally block puts back, since the write and read
        ' below change these globals for the whole collection.
        Dim OldPath As String = Ini.IniFilePath
        Dim OldUnits() As DeviceSettings = IniFile.StrUnit
        Dim OldSet As IniFile.tsHW4Set = IniFile.StrHW4Set
        Dim OldLicence As IniFile.tsLiscense = IniFile.StrLiscense
        Dim OldUsers() As IniFile.tsUser = IniFile.StrUser
        Dim OldGroups() As IniFile.StrNetzGroupHW4 = IniFile.StrNetz
        Dim OldView As IniFile.tsViewData = IniFile.StrViewData
        Dim OldInfo As IniFile.tsBrasatraINFO = IniFile.brasatraINFO
        Dim OldFields As IniFile.StrNetzFildHW4 = IniFile.StrNetzFild
        Dim OldDb() As Var.StrUnitDB = Var.StrMyUnitDB
        Dim OldAlarms As Alarm.AlarmSettings = Ini.AlarmSettings
        Try
            ' Points the settings path at the temporary folder, so the write and read touch no
            ' real HW4.INI.
            Ini.IniFilePath = Folder
            ' The name holds a non-ASCII letter, which the read-back must return unchanged.
            Dim Unit As New DeviceSettings With {.sUnitsName = "Kühlraum 1", .sUnitSerialNumber = "61234567", .bSeeF2FormProgNT = True}
            Unit.RecordSettings.Add(New ProbeRecordSetting With {.Activated = True})
            ' Slot 0 is an empty unit and the unit under test sits at index 1, the index
            ' GetINI_Index must later report for its serial number.
            IniFile.StrUnit = New DeviceSettings() {New DeviceSettings, Unit}
            IniFile.StrHW4Set = New IniFile.tsHW4Set
            ' The last width, 123, differs from the others, so reading it back proves the fourth
            ' entry itself was stored.
            IniFile.StrHW4Set.ColumnsSettings.Width = New Integer() {80, 80, 80, 123}
            ' The company text holds '=', a backslash and a line break, characters that can clash
            ' with key=value lines; the later assert needs them back exactly.
            IniFile.StrLiscense.sLiscenseCompany = "A=B \ C" & vbCrLf & "2"
            Ini.WriteIniFile()

            ' Shrinks the list to one unit before reading, so a length of 2 afterwards can only
            ' come from the file.
            IniFile.StrUnit = New DeviceSettings() {New DeviceSettings}
            Ini.ReadIniFile()

            Assert.Equal(2, IniFile.StrUnit.Length)
            Assert.Equal("Kühlraum 1", IniFile.StrUnit(1).sUnitsName)
            Assert.True(IniFile.StrUnit(1).bSeeF2FormProgNT)
            ' True here traces back to the one ProbeRecordSetting added with Activated = True.
            Assert.True(IniFile.StrUnit(1).ProbeIsLogging(0))
            Assert.Equal(123, IniFile.StrHW4Set.ColumnsSettings.Width(3))
            Assert.Equal("A=B \ C" & vbCrLf & "2", IniFile.StrLiscense.sLiscenseCompany)
            Assert.Equal(1, IniFile.GetINI_Index("61234567"))
            ' Two entries match the two units read, so reading the settings also sizes the unit
            ' data array.
            Assert.Equal(2, Var.StrMyUnitDB.Length)
        Finally
            Ini.IniFilePath = OldPath
            IniFile.StrUnit = OldUnits : IniFile.StrHW4Set = OldSet : IniFile.StrLiscense = OldLicence
            IniFile.StrUser = OldUsers : IniFile.StrNetz = OldGroups : IniFile.StrViewData = OldView
            IniFile.brasatraINFO = OldInfo : IniFile.StrNetzFild = OldFields
            Var.StrMyUnitDB = OldDb : Ini.AlarmSettings = OldAlarms
        End Try
    End Sub

    <Fact>
    Public Sub LanguageFile_GivesTheTextOfAKeyInItsSection_AndItsSignatureShowsAChange()
        ' The language file must lie in the program's language folder, since ReadLanguageFile
        ' takes only a name; a GUID name keeps it apart from real files.
        Dim Name As String = "HW4CoreTest_" & Guid.NewGuid.ToString("N")
        Dim LanguageFolder As String = Path.Combine(Var.AppDirectory, "language")
        Dim FileName As String = Path.Combine(LanguageFolder, Name & ".txt")
        ' Both sections use key 000003 with different texts, so each lookup proves the section is
        ' honoured and not only the key.
        Dim Body As String = "[form.UserKey]" & vbCrLf & "000003=Passwort" & vbCrLf & "[HW4.Global]" & vbCrLf & "000003=HW4" & vbCrLf
        Dim OldName As String = IniFile.Languagefile
        Directory.CreateDirectory(LanguageFolder)
        Try
            ' The [SIGNATURE] section holds the CRC32 of the body above it, so the file as written
            ' is unchanged.
            File.WriteAllText(FileName, Body & "[SIGNATURE]" & vbCrLf & Protocol.CRC32(Body) & vbCrLf, Encoding.Default)
            Assert.Equal("Passwort", Ini.ReadLanguageFile(Name, "[form.UserKey]", "000003"))
            Assert.Equal("HW4", Ini.ReadLanguageFile(Name, "[HW4.Global]", "000003"))
            ' A key missing from its section gives an empty string rather than an error.
            Assert.Equal("", Ini.ReadLanguageFile(Name, "[form.UserKey]", "000004"))

            IniFile.Languagefile = Name
            ' False means the stored signature still matches the body.
            Assert.False(IniFile.CheckLanguageFile())
            ' The body changes but the signature stays that of the old body, so the check now
            ' reports True.
            File.WriteAllText(FileName, Body.Replace("Passwort", "Kennwort") & "[SIGNATURE]" & vbCrLf & Protocol.CRC32(Body) & vbCrLf, Encoding.Default)
            Assert.True(IniFile.CheckLanguageFile())
        Finally
            IniFile.Languagefile = OldName
            File.Delete(FileName)
        End Try
    End Sub

    <Fact>
    Public Sub LogIn_RefusesAWrongPassword_ADisabledUser_AndTheDomainUsersPlaceholder()
        Dim OldUsers() As IniFile.tsUser = IniFile.StrUser
        Try
            ' Three entries (indices 0 to 2), so user 2 exists while users 0 and 1 stay empty.
            IniFile.StrUser = New IniFile.tsUser(2) {}
            IniFile.StrUser(2).sName = "anna"
            IniFile.StrUser(2).lCode = Var.CalcPasswordHash(2, "geheim", True)

            Assert.True(Var.CheckPassword(2, "geheim"))
            ' The check is case-sensitive: "Geheim" differs from "geheim".
            Assert.False(Var.CheckPassword(2, "Geheim"))
            ' User 1 has no stored code, so the same password fails there.
            Assert.False(Var.CheckPassword(1, "geheim"))
            ' A stored code of "-1" refuses even the right password.
            IniFile.StrUser(2).lCode = "-1"
            Assert.False(Var.CheckPassword(2, "geheim"))
            ' A user with Active Directory log-in is stored with the code of "ACTIVEDIR" (frmUserDetails);
            ' that word is no password: his domain checks it.
            IniFile.StrUser(2).bUseActiveDir = True
            ' Even with the stored code matching the hash of this word, typing the word must not
            ' log the user in.
            IniFile.StrUser(2).lCode = Var.CalcPasswordHash(2, "ACTIVEDIR", True)
            Assert.False(Var.CheckPassword(2, "ACTIVEDIR"))
        Finally
            IniFile.StrUser = OldUsers
        End Try
    End Sub

    <Fact>
    Public Sub Rights_FollowTheUsersFlags_AndClosingIsAllowedUnlessForbidden()
        Dim OldRights As String = Var.sUserright
        Try
            ' Each character is a flag that meRight reads at the right's position; this string
            ' sets AddDeleteDevice and WriteToDevice but not Adjust.
            Var.sUserright = "0100010000"
            Assert.True(Var.meRight(Var.eUserRights.AddDeleteDevice))
            Assert.True(Var.meRight(Var.eUserRights.WriteToDevice))
            Assert.False(Var.meRight(Var.eUserRights.Adjust))
            ' The ten-character string has no flag for CloseHW4, and meRight still allows closing.
            Assert.True(Var.meRight(Var.eUserRights.CloseHW4))
            ' An eleventh character '1' forbids closing, so for CloseHW4 a set flag means refusal.
            Var.sUserright = "01000100001"
            Assert.False(Var.meRight(Var.eUserRights.CloseHW4))
            ' With no flags at all, an ordinary right such as OpenOptions is refused.
            Var.sUserright = ""
            Assert.False(Var.meRight(Var.eUserRights.OpenOptions))
        Finally
            Var.sUserright = OldRights
        End Try
    End Sub

    <Fact>
    Public Sub UserEvents_AreChainedByTheirChecksums_OnlyWithUserSupervision()
        Dim OldFolder As String = IniFile.StrHW4Set.sDefaultPathSEventUserFile
        Dim OldControl As Boolean = IniFile.StrHW4Set.bUserControl
        Try
            IniFile.StrHW4Set.sDefaultPathSEventUserFile = Folder
            ' One event file per year, named with the four-digit current year.
            Dim FileName As String = Path.Combine(Folder, "HW4USER_" & Now.Year.ToString("0000") & ".evt")
            IniFile.StrHW4Set.bUserControl = False
            ' With user supervision off, no file is written at all.
            Ini.WriteUserEvt(Now, 264, "off")
            Assert.False(File.Exists(FileName))

            IniFile.StrHW4Set.bUserControl = True
            Ini.WriteUserEvt(Now, 264, "C:\protocol.txt")
            ' The second text holds a tab, the field separator; the check below still finds
            ' exactly two chained lines.
            Ini.WriteUserEvt(Now, 266, "ABC" & vbTab & "DEF")
            Dim Previous As String = ""
            Dim Count As Integer = 0
            For Each Line As String In File.ReadAllLines(FileName, Encoding.Default)
                Dim F() As String = Line.Split(ChrW(9))
                ' Lines with fewer than five fields are not events and are skipped.
                If F.Length < 5 Then Continue For
                ' The fifth field is the CRC32 of the previous line's checksum followed by the
                ' first four fields, each closed by a tab; the first line chains from an empty
                ' string. Changing or removing a line therefore breaks every checksum after it.
                Assert.Equal(Protocol.CRC32(Previous & F(0) & vbTab & F(1) & vbTab & F(2) & vbTab & F(3) & vbTab), F(4))
                Previous = F(4)
                Count += 1
            Next
            ' Exactly the two events written with supervision on; the one written with it off left
            ' no line.
            Assert.Equal(2, Count)
        Finally
            IniFile.StrHW4Set.sDefaultPathSEventUserFile = OldFolder
            IniFile.StrHW4Set.bUserControl = OldControl
        End Try
    End Sub

    <Fact>
    Public Sub ChecksumOfAProtocolFile_FailsOnceTheFileIsChanged()
        Dim FileName As String = Path.Combine(Folder, "protocol.txt")
        File.WriteAllText(FileName, "Protocol" & vbCrLf & "Signature" & vbCrLf)
        ' AddChkSum must return a non-empty result, after which the unchanged file passes
        ' TestChkSum.
        Assert.NotEqual("", Ini.AddChkSum(FileName, False))
        Assert.True(Ini.TestChkSum(FileName, False))
        ' Appending a single character is enough to make the check fail.
        File.AppendAllText(FileName, "x")
        Assert.False(Ini.TestChkSum(FileName, False))
    End Sub

    <Fact>
    Public Sub ErrorLog_GetsEachError_AndNumbersAreReadWithEitherSeparator()
        Dim OldFolder As String = IniFile.StrHW4Set.sDefaultPathSEventHW4File
        Try
            IniFile.StrHW4Set.sDefaultPathSEventHW4File = Folder
            ' Both Event_Logg forms, a message with its place and an exception, must end up in
            ' HW4_Error.log in the configured folder.
            Var.Event_Logg("first error", "at A")
            Var.Event_Logg(New InvalidOperationException("second error"))
            Dim Log As String = File.ReadAllText(Path.Combine(Folder, "HW4_Error.log"))
            Assert.Contains("first error", Log)
            Assert.Contains("second error", Log)
        Finally
            IniFile.StrHW4Set.sDefaultPathSEventHW4File = OldFolder
        End Try
        ' RoVal reads a comma and a point alike as the decimal separator, so both texts give 1.5.
        Assert.Equal(1.5, Var.RoVal("1,5"))
        Assert.Equal(1.5, Var.RoVal("1.5"))
    End Sub

    ''' <summary>
    ''' The formula interpreter refuses, with one message each, a formula of a space only and two
    ''' long bracketed formulas whose reordering runs past the stack, instead of reporting them as
    ''' valid or never returning; a plain formula still passes.
    ''' </summary>
    <Fact>
    Public Sub Formula_ThatFailsWhileItIsChecked_IsRefused()
        Dim Boxes As Integer = 0
        ' Boxes is raised by the callback given to CloseMessageBoxes; the refused formulas must
        ' raise it exactly three times.
        Dim Guard As Timer = CloseMessageBoxes(Sub() Boxes += 1)
        Try
            ' The same Stack and Constants variables are passed to every call below.
            Dim Stack() As Byte = Nothing, Constants() As Single = Nothing
            Dim Interpreter As New FormelInterpreter
            Assert.True(Interpreter.GenerateFormula("(TEMP1+HUMI1)/2", Stack, Constants))
            Assert.False(Interpreter.GenerateFormula(" ", Stack, Constants))
            Assert.False(Interpreter.GenerateFormula("(TEMP1+HUMI1)/(TEMP1-HUMI2/CALC1)-(TEMP1-HUMI2/CALC1)+(TEMP1+HUMI1)+((TEMP1+HUMI1)*TEMP3)/(TEMP1+HUMI1)+(CALC1*TEMP2)", Stack, Constants))
            Assert.False(Interpreter.GenerateFormula("TEMP1-(TEMP1+HUMI1)*HUMI1*HUMI1-(TEMP1+HUMI1)+(CALC1*TEMP2)-HUMI1*HUMI1*TEMP1*(TEMP1-HUMI2/CALC1)", Stack, Constants))
            ' One box for each of the three refused formulas, none for the valid one.
            Assert.Equal(3, Boxes)
        Finally
            ' Stops the guard timer so it does not keep running into later tests.
            Guard.Stop()
        End Try
    End Sub

End Class
