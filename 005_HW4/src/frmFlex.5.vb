' Loads and saves property sets as .DAT files and switches a password lock on the connected
' device. Loading fills Data through LoadProperties and then refreshes the controls with
' ShowProperties. Saving first copies the controls into Data with GetProperties, then writes the
' file and marks it read-only. The lock handler asks for a password and waits up to 8000 ms for
' the shared ComportIsUsed flag to clear. It then claims the flag under SyncLock Me, sends the
' command and clears the flag so other port users can continue.
Imports System.IO
Imports HW4.Flex

Partial Public Class frmFlex
    Inherits MyBaseForm

#Region "Data"
    Private Enum ePropertyMode
        Online
        Offline
    End Enum
#End Region


#Region "Menu"
    Private Sub MenuItem110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem110.Click
        Try
            Dim NewFileName As String
            Dim sFilter As String
            ' Filter entries are description|pattern pairs, so the dialog offers *.DAT first and
            ' all files second; trimming leaves exactly one space before each pattern.
            sFilter = Var.INI.ReadLanguageFile("[form.sys]", "000039").Trim & " *.DAT|*.DAT|" & Var.INI.ReadLanguageFile("[form.sys]", "000040").Trim & " *.*|*.*"
            OpenFileDialog1.Title = Var.INI.ReadLanguageFile("[form.sys1a]", "000014")
            OpenFileDialog1.Filter = sFilter
            OpenFileDialog1.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The title and controls are updated only when loading succeeds; otherwise a
                ' localized message appears and both stay as they were.
                If LoadProperties(OpenFileDialog1.FileName, Data) Then
                    ' The window title shows just the file name, e.g. "C:\Sys\A1.DAT" gives "A1.DAT".
                    NewFileName = IO.Path.GetFileName(OpenFileDialog1.FileName)
                    Me.Text = Var.INI.ReadLanguageFile("[form.sys]", "000015") & " / " & NewFileName
                    ShowProperties()
                Else
                    MsgBox(Var.INI.ReadLanguageFile("[form.Flex]", "000068"), MsgBoxStyle.OkOnly, Var.INI.ReadLanguageFile("[form.Flex]", "000067"))
                End If
            End If
        Catch ex As Exception
            ' Errors are logged, not shown, so a failure ends the handler without telling the
            ' user.
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem111_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem111.Click
        Try
            Dim sFilter As String = Var.INI.ReadLanguageFile("[form.sys]", "000039").Trim & " *.DAT|*.DAT|" & _
                               Var.INI.ReadLanguageFile("[form.sys]", "000040").Trim & " *.*|*.*"
            SaveFileDialog1.Filter = sFilter
            SaveFileDialog1.Title = Var.INI.ReadLanguageFile("[form.sys]", "000029")
            SaveFileDialog1.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile

            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                ' This must run before SaveProperties so the file holds what is on screen, not
                ' what Data held from the last load.
                GetProperties()
                If SaveProperties(SaveFileDialog1.FileName, Data) Then
                    Dim fi As System.IO.FileInfo = New IO.FileInfo(SaveFileDialog1.FileName)

                    If fi.Exists Then
                        ' Assigning ReadOnly replaces the whole attribute set instead of adding
                        ' one flag.
                        fi.Attributes = IO.FileAttributes.ReadOnly
                    End If
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "var & const"
#End Region

#Region "DeviceLock"

    Private Sub llDeviceLock_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llDeviceLock.LinkClicked
        Dim eCode As Command.eCode
        Dim ret As Boolean
        Dim WriteStatus As Boolean
        Dim bClaimed As Boolean
        Dim sPassword As String
        Try
            ' Users without the WriteToDevice right are stopped before any prompt or port access.
            If Not Var.meRight(eUserRights.WriteToDevice) Then
                MsgBox(Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000077"), , Nothing)
                Exit Sub
            End If
            ' DeviceLock is the current state: when unlocked, the entered password locks the
            ' device (WriteStatus True); when locked, it unlocks it (WriteStatus False). An empty
            ' or all-space entry cancels.
            If DeviceLock = False Then
                sPassword = ProtectionInputBox.InputBox(Var.INI.ReadLanguageFile("[form.sys1b]", "000020") & vbNewLine & Var.INI.ReadLanguageFile("[form.sys1b]", "000021"), Var.INI.ReadLanguageFile("[form.sys1b]", "000018"), 8, False)
                sPassword = sPassword.Trim
                If sPassword = "" Then Exit Sub
                WriteStatus = True
            Else
                sPassword = ProtectionInputBox.InputBox(Var.INI.ReadLanguageFile("[form.sys1b]", "000022"), Var.INI.ReadLanguageFile("[form.sys1b]", "000019"), 8, False)
                sPassword = sPassword.Trim
                If sPassword = "" Then Exit Sub
                WriteStatus = False
            End If

            RequestComPort()
            Dim waitTimeout As New Timeout(8000)
            ' DoEvents keeps the form responsive while another operation holds the port; after
            ' 8000 ms the loop stops waiting and the test below decides.
            While ComportIsUsed
                If waitTimeout.Expired Then Exit While
                Application.DoEvents()
            End While

            ' Test-and-set under the lock: ret records whether the port was busy, the flag is
            ' taken only when free, and bClaimed marks ownership so Finally releases it if
            ' SetDeviceLock throws.
            SyncLock Me
                ret = ComportIsUsed
                If ComportIsUsed = False Then ComportIsUsed = True
                bClaimed = Not ret
            End SyncLock

            ' If the port is still busy after the wait, nothing is sent and no message is shown.
            If ret = False Then
                eCode = Cmd.SetDeviceLock(INI.GetComSettings(INI_Index), IniFile.StrUnit(INI_Index).sUnitID, IniFile.StrUnit(INI_Index).byUnitAddress, WriteStatus, sPassword)
                ' Releasing here and clearing bClaimed keeps Finally from clearing a flag another
                ' caller may since have taken.
                ComportIsUsed = False
                bClaimed = False
                ' On success the label and link swap texts, so after unlocking the link offers
                ' locking and vice versa; error codes other than PASSWORD_ERROR show nothing.
                If eCode = Command.eCode.SUCCESS Then
                    If WriteStatus = False Then
                        Me.lblDeviceLockStatus.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000016")
                        Me.llDeviceLock.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000018")
                        DeviceLock = False
                    Else
                        Me.lblDeviceLockStatus.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000017")
                        Me.llDeviceLock.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000019")
                        DeviceLock = True
                    End If

                ElseIf eCode = Command.eCode.PASSWORD_ERROR Then
                    MsgBox(Var.INI.ReadLanguageFile("[form.sys1b]", "000023"), , Var.INI.ReadLanguageFile("[form.sys1b]", "000019"))
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        Finally
            If bClaimed Then ComportIsUsed = False
        End Try
    End Sub

#End Region


End Class
