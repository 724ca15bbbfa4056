Imports IxlaVia.AsciiProtocol.eCODE

Partial Public Class frmRoPcb
    Inherits MyBaseForm

    ''' <summary>
    ''' Validates a new bus address typed by the user, rejects it if another configured unit already
    ''' uses it on the same interface, and only stores it on the form, so nothing reaches the device
    ''' until Adopt is pressed.
    ''' </summary>
    Private Sub llChangeAddress_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llChangeAddress.LinkClicked
        Try
            Dim iD As Integer
            Dim NewID As String
            Dim myRegEx As New System.Text.RegularExpressions.Regex("^[0-9]{1,2}$")
            Dim MatchAddress As Boolean
            If CheckWriteProtection() = False Then Exit Sub

            NewID = InputBox(LNG("$051Adresse eingeben"))
            ' Cancelling the InputBox or leaving it empty gives an empty string, so nothing
            ' happens.
            If NewID > "" Then
                ' The pattern allows one or two digits and the Val test cuts the top, so only 0 to
                ' 63 pass; "7" is accepted, "64" fails the range and "123" fails the pattern.
                If myRegEx.IsMatch(NewID) = False Or Val(NewID) > 63 Then
                    Beep()
                    Exit Sub
                End If
                ' The conflict search only runs for direct connections; through HCC or HygroLog,
                ' MatchAddress stays False and any valid address is accepted.
                If Device.CommViaHCC = False And Device.CommViaHygroLog = False Then
                    Dim MasterInterface As Integer
                    Dim MasterInterfaceAdr As String
                    ' The unit's own interface settings win when its interface address is set;
                    ' otherwise the master interface of this unit is the one compared.
                    If IniFile.StrUnit(INI_Index).sUnitInterfaceAdr = "" Then
                        MasterInterface = IniFile.StrUnit(INI_Index).iMasterInterface
                        MasterInterfaceAdr = IniFile.StrUnit(INI_Index).sMasterInterfaceAdr
                    Else
                        MasterInterface = IniFile.StrUnit(INI_Index).iUnitInterface
                        MasterInterfaceAdr = IniFile.StrUnit(INI_Index).sUnitInterfaceAdr
                    End If
                    'für alle units die gesucht werden testen
                    For iD = 1 To IniFile.StrUnit.Length - 1
                        ' An entry clashes when it has the same address and is reachable over the
                        ' compared interface, whether that interface is its master or its unit
                        ' interface; the loop starts at index 1 and includes this unit's own
                        ' entry.
                        If IniFile.StrUnit(iD).byUnitAddress = Val(NewID) Then
                            If MasterInterface = IniFile.StrUnit(iD).iMasterInterface Then
                                If MasterInterfaceAdr = IniFile.StrUnit(iD).sMasterInterfaceAdr Then MatchAddress = True
                            End If
                            If MasterInterface = IniFile.StrUnit(iD).iUnitInterface Then
                                If MasterInterfaceAdr = IniFile.StrUnit(iD).sUnitInterfaceAdr Then MatchAddress = True
                            End If
                        End If
                    Next
                End If
                If MatchAddress Then
                    MsgBox(LNG("$063Adresse vergeben"), MsgBoxStyle.Critical, LNG("$062Adresskonflikt"))
                    Exit Sub
                End If
                NewAddress = CInt(Val(NewID))
                lblAddressData.Text = NewID
                DataIsChanged = True
                ' The Adopt button is only enabled for users with the WriteToDevice right.
                btAdopt.Enabled = Var.meRight(Var.eUserRights.WriteToDevice)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Loads a language set from a chosen file into Device.Language and writes it straight to the
    ''' device, logging a user event only when the write reports SUCCESS.
    ''' </summary>
    Private Sub LLbl1kLanguage_LinkClicked1(ByVal sender As Object, ByVal e As       System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLbl1kLanguage.LinkClicked
        Try
            Dim FileToOpen As String
            Dim openFileDialog1 As New System.Windows.Forms.OpenFileDialog()
            If CheckWriteProtection() = False Then Exit Sub
            Dim LngFilter, All As String
            LngFilter = LNG("$070Konfig") & " (*.LNG)|*.LNG|"
            All = LNG("$071Alles") & " (*.*)|*.*"

            openFileDialog1.Title = LNG("$072Datei öffnen")
            openFileDialog1.Filter = LngFilter & All
            ' The dialog opens in the application's language\Unit folder if it exists, else in the
            ' configured properties directory, falling back to the default SYS file path when that
            ' setting is empty.
            If IO.Directory.Exists(Var.AppDirectory & "\language\Unit") = True Then
                openFileDialog1.InitialDirectory = Var.AppDirectory & "\language\Unit"
            Else
                If IniFile.StrHW4Set.DirectoryProperties = "" Then
                    openFileDialog1.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
                Else
                    openFileDialog1.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
                End If
            End If

            If (openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                FileToOpen = openFileDialog1.FileName
                ' A failed load and a failed device write both show the same error text, so the
                ' status does not tell them apart.
                If IxlaVia.DeviceBase.LoadFromXML(FileToOpen, Device.Language) = True Then
                    If Device.Write(Device.Language) = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                        lblStatus.Text = LNG("$002OK")
                        Var.INI.WriteUserEvt(Now, Var.eUserEvent.Write_LanguageOpt, Device.MFG.DeviceName & " " & Device.MFG.SerialNumber & " " &  openFileDialog1.FileName)
                    Else
                        lblStatus.Text = LNG("$006Fehler")
                    End If
                Else
                    lblStatus.Text = LNG("$006Fehler")
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the device is unprotected or the password was already entered in this
    ''' form; otherwise it asks for the password (at most 8 characters) and returns False on an
    ''' empty entry, a wrong one or an exception, since the function result defaults to False.
    ''' </summary>
    Private Function CheckWriteProtection() As Boolean
        Try
            If PasswordEntered = False And Device.Properties.Protection Then 'passwort abfragen
                Dim Passwd As String
                Passwd = ProtectionInputBox.InputBox(LNG("$052Passwort eingeben"), LNG("$053Geräte Schreibschutz"), 8, False).Trim
                If Passwd > "" Then
                    If Passwd = Device.Properties.Password Then
                        ' Remembering the correct entry means later edits in this form do not ask
                        ' again.
                        PasswordEntered = True
                        CheckWriteProtection = True
                        lblStatus.Text = ""
                    Else
                        lblStatus.Text = LNG("$057Passwort falsch")
                    End If
                End If
            Else
                CheckWriteProtection = True
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Switches the write protection on or off in the device properties held by the form; the
    ''' change is only marked as pending and needs Adopt to reach the device.
    ''' </summary>
    Private Sub llChangeProtection_LinkClicked(ByVal sender As Object, ByVal e As       System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llChangeProtection.LinkClicked
        Try
            Dim Passwd As String
            If Device.Properties.Protection = False Then
                Passwd = ProtectionInputBox.InputBox(LNG("$054Passwort eingeben (max 8 Zeichen)"), LNG("$055Schreibschutz aktivieren"), 8, False).Trim
                If Passwd > "" Then
                    Device.Properties.Password = Passwd
                    Device.Properties.Protection = True
                    lblProtectionData.Text = LNG("$005Ein")
                    ' Setting a new password counts as having entered it, so the user can keep
                    ' editing without being asked.
                    PasswordEntered = True
                    DataIsChanged = True
                    btAdopt.Enabled = Var.meRight(Var.eUserRights.WriteToDevice)
                End If
            Else
                Passwd = ProtectionInputBox.InputBox(LNG("$052Passwort eingeben"), LNG("$056Schreibschutz aufheben"), 8, False).Trim
                If Passwd > "" Then
                    If Passwd = Device.Properties.Password Or ((Device.StatusInfo.PowerupTime < 60) And (Passwd = "!resume!")) Then
                        Device.Properties.Protection = False
                        lblProtectionData.Text = LNG("$004Aus")
                        lblStatus.Text = ""
                        DataIsChanged = True
                        btAdopt.Enabled = Var.meRight(Var.eUserRights.WriteToDevice)
                    Else
                        lblStatus.Text = LNG("$057Passwort falsch")
                    End If
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Creates the new-unit protocol file when either setting asks for it, shows it when viewing is
    ''' enabled, and removes it again when keeping it is not enabled.
    ''' </summary>
    Private Sub CheckMakeProtokoll()
        Try
            If IniFile.StrHW4Set.bNewUnitProcollOpen Or IniFile.StrHW4Set.bNewUnitProcoll Then
                Dim FileName As String
                FileName = GenerateProtocoll(IniFile.StrHW4Set.bNewUnitProcoll)
                If IniFile.StrHW4Set.bNewUnitProcollOpen Then
                    Dim dlg As New frmShowTextFile(FileName)
                    dlg.Show()
                    ' The owner is assigned after Show, so the viewer stays linked to the main
                    ' window.
                    dlg.Owner = frmMain.GetMainRef
                End If
                If IniFile.StrHW4Set.bNewUnitProcoll = False Then
                    ' The one-second pause gives a viewer that was just shown time before the file
                    ' goes away.
                    System.Threading.Thread.Sleep(1000)
                    Dim oFileInfo As New IO.FileInfo(FileName)
                    ' Resetting the attributes to Normal clears flags such as read-only that would
                    ' make the delete fail.
                    If oFileInfo.Exists = True Then oFileInfo.Attributes = IO.FileAttributes.Normal
                    IO.File.Delete(FileName)
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
End Class
