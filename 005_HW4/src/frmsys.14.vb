' Manages a system-settings form for a connected unit. Several option controls refuse to be
' switched on while their Tag holds "FW-INVALID": each shows a language-file message and reverts
' to off or index 0. The device-lock link asks for a password, waits for and claims the shared
' port flag Var.ComportIsUsed, sends a lock or unlock command, and updates DeviceLock and the
' labels from the result. On load in Online mode, unit properties are read in a retry loop until
' the read succeeds or the user cancels, which closes the form.
Partial Public Class frmsys
    Inherits MyBaseForm

    ''' <summary>
    ''' Only Online is tested in this code; in that mode the load handler reads properties from the
    ''' unit.
    ''' </summary>
    Private Enum ePropertyMode
        Online
        Offline
        NewProperty
    End Enum

    Private Sub ckbEnableLowBattAlert_CheckedChanged(sender As Object, e As EventArgs) Handles ckbEnableLowBattAlert.CheckedChanged
        ' Setting Checked back to False raises this handler again, but Checked is then False, so
        ' the message is not shown a second time.
        If ckbEnableLowBattAlert.Tag = "FW-INVALID" And ckbEnableLowBattAlert.Checked = True Then
            MsgBox(Var.INI.ReadLanguageFile("[form.sys]", "000043"))
            ckbEnableLowBattAlert.Checked = False
        End If
    End Sub

    Private Sub ckbEnableFlashAlert_CheckedChanged(sender As Object, e As EventArgs) Handles ckbEnableFlashAlert.CheckedChanged
        If ckbEnableFlashAlert.Tag = "FW-INVALID" And ckbEnableFlashAlert.Checked = True Then
            MsgBox(Var.INI.ReadLanguageFile("[form.sys]", "000043"))
            ckbEnableFlashAlert.Checked = False
        End If
    End Sub

    Private Sub ckbInput1Enable_CheckedChanged(sender As Object, e As EventArgs) Handles ckbInput1Enable.CheckedChanged
        If ckbInput1Enable.Tag = "FW-INVALID" And ckbInput1Enable.Checked = True Then
            MsgBox(Var.INI.ReadLanguageFile("[form.sys]", "000043"))
            ckbInput1Enable.Checked = False
        End If
    End Sub


    Private Sub ckbInput2Enable_CheckedChanged(sender As Object, e As EventArgs) Handles ckbInput2Enable.CheckedChanged
        If ckbInput2Enable.Tag = "FW-INVALID" And ckbInput2Enable.Checked = True Then
            MsgBox(Var.INI.ReadLanguageFile("[form.sys]", "000043"))
            ckbInput2Enable.Checked = False
        End If
    End Sub


    Private Sub cbDIAlert1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDIAlert1.SelectedIndexChanged
        ' Resetting to index 0 raises SelectedIndexChanged again; that second pass does nothing
        ' because the index is already 0.
        If cbDIAlert1.Tag = "FW-INVALID" And cbDIAlert1.SelectedIndex <> 0 Then
            MsgBox(Var.INI.ReadLanguageFile("[form.sys]", "000043"))
            cbDIAlert1.SelectedIndex = 0
        End If
    End Sub

    Private Sub cbDIAlert2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDIAlert2.SelectedIndexChanged
        If cbDIAlert2.Tag = "FW-INVALID" And cbDIAlert2.SelectedIndex <> 0 Then
            MsgBox(Var.INI.ReadLanguageFile("[form.sys]", "000043"))
            cbDIAlert2.SelectedIndex = 0
        End If
    End Sub

    Private Sub ckbDeleteOldFiles_CheckedChanged(sender As Object, e As EventArgs) Handles ckbDeleteOldFiles.CheckedChanged
        If ckbDeleteOldFiles.Tag = "FW-INVALID" And ckbDeleteOldFiles.Checked = True Then
            MsgBox(Var.INI.ReadLanguageFile("[form.sys]", "000043"))
            ckbDeleteOldFiles.Checked = False
            ' Exiting skips the visibility update here, but unchecking the box re-enters this
            ' handler with Checked False, which hides the max-files box and its label.
            Exit Sub
        End If
        If ckbDeleteOldFiles.Checked = True Then
            txtMaxLogFiles.Visible = True
            lblMaxLogFiles.Visible = True
        Else
            txtMaxLogFiles.Visible = False
            lblMaxLogFiles.Visible = False
        End If
    End Sub

    Private Sub cbBaudrate_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbBaudrate.SelectedIndexChanged
        Try
            ' Checking Focused limits the warning to changes the user makes, not changes made by
            ' code. Clearing Tag afterwards means the warning appears only once.
            If cbBaudrate.Tag = "EthernetMaster" And cbBaudrate.Focused = True Then
                MsgBox(Var.INI.ReadLanguageFile("[form.sys]", "000045") & Var.INI.ReadLanguageFile("[form.sys]", "000046") & Var.INI.ReadLanguageFile("[form.sys]", "000047"), MsgBoxStyle.Critical, Var.INI.ReadLanguageFile("[form.sys]", "000048"))
                cbBaudrate.Tag = ""
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub llDeviceLock_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llDeviceLock.LinkClicked
        Dim ret As Command.eCode
        Dim BiasPwd As String
        Dim LockDevice As Boolean
        Dim claimed As Boolean
        Try
            If Not Var.meRight(Var.eUserRights.WriteToDevice) Then
                MsgBox(Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000077"))
                Exit Sub
            End If
            ' DeviceLock holds the lock state last confirmed by a successful command, so it
            ' decides whether this click locks or unlocks.
            If DeviceLock = False Then                              'if new lock of the device is requested
                BiasPwd = ProtectionInputBox.InputBox(Var.INI.ReadLanguageFile("[form.sys1b]", "000020") & vbNewLine & Var.INI.ReadLanguageFile("[form.sys1b]", "000021"), Var.INI.ReadLanguageFile("[form.sys1b]", "000018"), 8, False).Trim
                ' The input is trimmed, so blank or whitespace-only input cancels before the port
                ' is touched.
                If BiasPwd = "" Then Exit Sub
                LockDevice = True
            Else                                                    'if unlock of the device is reqested
                BiasPwd = ProtectionInputBox.InputBox(Var.INI.ReadLanguageFile("[form.sys1b]", "000022"), Var.INI.ReadLanguageFile("[form.sys1b]", "000019"), 8, False).Trim
                If BiasPwd = "" Then Exit Sub
                LockDevice = False
            End If

            ' After requesting the port, the handler waits up to 8000 ms for the current user to
            ' release the flag. DoEvents keeps the form responsive while it waits.
            RequestComPort()
            Dim TO1 As New Timeout(8000)
            Do While Var.ComportIsUsed = True
                If TO1.Expired = True Then Exit Do
                System.Windows.Forms.Application.DoEvents()
            Loop
            ' The test and the set happen together under the lock. If the port is still busy after
            ' the timeout, the handler returns without sending, and claimed stays False so Finally
            ' does not clear another user's flag.
            SyncLock Me
                If Var.ComportIsUsed = False Then Var.ComportIsUsed = True : claimed = True Else Exit Sub
            End SyncLock

            ret = Cmd.SetDeviceLock(Var.INI.GetComSettings(INI_Index), IniFile.StrUnit(INI_Index).sUnitID, IniFile.StrUnit(INI_Index).byUnitAddress, LockDevice, BiasPwd)
            ' The flag is cleared as soon as the command returns. Finally clears it as well if the
            ' command throws.
            Var.ComportIsUsed = False
            If ret = Command.eCode.SUCCESS Then
                If LockDevice = False Then               'the device is unlocked
                    lblDeviceLockStatus.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000016")
                    llDeviceLock.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000018")
                    DeviceLock = False
                Else                                    'the device is locked
                    lblDeviceLockStatus.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000017")
                    llDeviceLock.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000019")
                    DeviceLock = True
                End If
            ElseIf ret = Command.eCode.PASSWORD_ERROR Then
                ' Return codes other than success or a password error leave the lock state and
                ' labels unchanged and show no message.
                MsgBox(Var.INI.ReadLanguageFile("[form.sys1b]", "000023"),, Var.INI.ReadLanguageFile("[form.sys1b]", "000019"))
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            If claimed Then Var.ComportIsUsed = False
        End Try
    End Sub

    Private Sub frmsys_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ret As Protocol.eCODE
        Dim Ret1 As MsgBoxResult
        Try
            If Mode = ePropertyMode.Online Then
                ' Ret1 starts at its default value, which is not Cancel, so the loop continues as
                ' long as reads fail and the user picks Retry.
                Do
                    Cursor = Cursors.WaitCursor
                    ret = UnitReadProperties(INI_Index)
                    If ret = Protocol.eCODE.SUCCESS Then
                        Cursor = Cursors.Default
                    Else
                        Ret1 = MsgBox(Var.INI.ReadLanguageFile("[form.Flex]", "000066"), MsgBoxStyle.RetryCancel, Var.INI.ReadLanguageFile("[form.Flex]", "000067"))
                    End If
                Loop Until Ret1 = MsgBoxResult.Cancel Or ret = Protocol.eCODE.SUCCESS
                ' Cancelling closes the form instead of showing it without properties.
                If Ret1 = MsgBoxResult.Cancel Then Close()
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

End Class
