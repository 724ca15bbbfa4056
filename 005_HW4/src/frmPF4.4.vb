Imports System.Threading
Imports System.IO
Imports System.Text.RegularExpressions
Partial Public Class frmPF4
    Inherits MyBaseForm

#Region " Event "
    ''' <summary>
    ''' Accepts a new bus address for the unit only if it is 0..63 and no configured unit uses it on
    ''' the same interface; the value is only staged for a later write.
    ''' </summary>
    Private Sub llChangeAddress_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llChangeAddress.LinkClicked
        Dim ix As Integer
        Dim TestAdr As String
        Dim AddressChecker As New Regex("^[0-9]{1,2}$") ' 1..2 Zeichen mit Ziffern 0..9
        Dim bFound As Boolean

        Try
            ' Each editing handler first passes the write-protection gate; a failed or cancelled
            ' password prompt leaves the form unchanged.
            If CheckWriteProtection() = False Then
                Exit Sub
            End If

            TestAdr = InputBox(LNG("$051Adresse eingeben"))
            ' Cancelling the InputBox returns an empty string, so the handler does nothing in that
            ' case.
            If TestAdr > "" Then
                ' The regex allows one or two digits (0..99), and Val narrows this to 63: "07"
                ' passes as 7, while "64" or "1a" only beep. Or evaluates both operands, which is
                ' harmless here because Val of a non-numeric string gives 0.
                If AddressChecker.IsMatch(TestAdr) = False Or Val(TestAdr) > 63 Then
                    Beep()
                Else
                    Dim iMaster As Integer
                    Dim sMasterAdr As String
                    ' The unit sits either directly on a master interface (empty unit interface
                    ' address) or behind its own unit interface; the pair used for the conflict
                    ' check follows from that.
                    If IniFile.StrUnit(INI_Index).sUnitInterfaceAdr = "" Then
                        iMaster = IniFile.StrUnit(INI_Index).iMasterInterface
                        sMasterAdr = IniFile.StrUnit(INI_Index).sMasterInterfaceAdr
                    Else
                        iMaster = IniFile.StrUnit(INI_Index).iUnitInterface
                        sMasterAdr = IniFile.StrUnit(INI_Index).sUnitInterfaceAdr
                    End If
                    ' ist die Adresse vergeben ?
                    For ix = 1 To IniFile.StrUnit.Length - 1
                        ' A conflict is an entry with the same address whose master pair or unit
                        ' pair matches the chosen pair. The loop skips index 0 but includes
                        ' INI_Index, so re-entering the unit's current address is also reported as
                        ' a conflict.
                        If IniFile.StrUnit(ix).byUnitAddress = Val(TestAdr) Then
                            If iMaster = IniFile.StrUnit(ix).iMasterInterface Then
                                If sMasterAdr = IniFile.StrUnit(ix).sMasterInterfaceAdr Then
                                    bFound = True
                                End If
                            End If
                            If iMaster = IniFile.StrUnit(ix).iUnitInterface Then
                                If sMasterAdr = IniFile.StrUnit(ix).sUnitInterfaceAdr Then
                                    bFound = True
                                End If
                            End If
                        End If
                    Next
                    If bFound Then
                        MsgBox(LNG("$063Adresse vergeben"), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, LNG("$062Adresskonflikt"))
                        Exit Sub
                    End If
                    ' Only the form state changes here: the address is held in NewAddress and
                    ' shown, and DataIsChanged plus btAdopt mark it as pending. The button is
                    ' enabled only for users with the WriteToDevice right.
                    NewAddress = Val(TestAdr)
                    lblAddressData.Text = TestAdr
                    DataIsChanged = True
                    btAdopt.Enabled = meRight(eUserRights.WriteToDevice)
                End If
            End If
        Catch ex As Exception
            ' Exceptions are logged and swallowed, so a failure leaves the form as it was without
            ' a message box.
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Loads a language file and writes it to the device at once, unlike the other edits on this
    ''' form, which are only staged.
    ''' </summary>
    Private Sub LLbl1kLanguage_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLbl1kLanguage.LinkClicked
        Dim ofd As New OpenFileDialog ' erwarten die Datei im xml-Format
        Dim source As String

        Try
            If CheckWriteProtection() = False Then
                Exit Sub
            End If

            Dim strFilter As String = "*.LNG|*.LNG| *.*|*.*"
            ofd.Filter = strFilter
            ' The initial folder is chosen in order: the application's language\Unit folder if it
            ' exists, then DirectoryProperties, then sDefaultPathSYSFile when DirectoryProperties
            ' is empty.
            If IO.Directory.Exists(AppDirectory & "\language\Unit") Then
                ofd.InitialDirectory = AppDirectory & "\language\Unit"
            Else
                If IniFile.StrHW4Set.DirectoryProperties = "" Then
                    ofd.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
                Else
                    ofd.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
                End If
            End If

            If ofd.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                source = ofd.FileName
                '  Language holen und wegschreiben
                If IxlaVia.DeviceBase.LoadFromXML(source, Device.Language) = True Then
                    If Device.Write(Device.Language, -1) = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                        lblStatus.Text = LNG("$002OK")
                        INI.WriteUserEvt(Now, Var.eUserEvent.Write_LanguageOpt, Device.MFG.DeviceName & " " & Device.MFG.SerialNumber & " " & ofd.FileName)
                    Else
                        lblStatus.Text = LNG("$006Fehler")
                    End If
                Else
                    lblStatus.Text = LNG("$006Fehler")
                End If
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub llProbe1Analog_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llProbe1Analog.LinkClicked
        DataIsChanged = True
        btAdopt.Enabled = meRight(eUserRights.WriteToDevice)

        ' The flag is set before the lists are refilled, so each list and the probe view are
        ' rebuilt with the new ADCEnable value.
        Device.Properties.ADCEnable = True
        FillDisplayLine1ComboBox()
        FillDisplayLine2ComboBox()
        FillDisplayLine3ComboBox()
        FillAnalogOut1ComboBox()
        FillAnalogOut2ComboBox()
        FillRelaisAlarmSource()
        UpdateProbeView()
    End Sub


    Private Sub llProbe1Digital_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llProbe1Digital.LinkClicked
        DataIsChanged = True
        btAdopt.Enabled = meRight(eUserRights.WriteToDevice)

        ' Same sequence as the analog handler, with ADCEnable cleared.
        Device.Properties.ADCEnable = False
        FillDisplayLine1ComboBox()
        FillDisplayLine2ComboBox()
        FillDisplayLine3ComboBox()
        FillAnalogOut1ComboBox()
        FillAnalogOut2ComboBox()
        FillRelaisAlarmSource()
        UpdateProbeView()
    End Sub

    Private Sub cbCalc1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCalc1.SelectedIndexChanged
        ' The label takes the unit from Device.Properties.CalcUnitString rather than from the
        ' selected item text.
        lblCalcUnit1.Text = Device.Properties.CalcUnitString
    End Sub

    Private Sub tbFilterValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbFilterValue.TextChanged
        Dim TestVal As Integer = 0
        Dim filterTau As TimeSpan
        Dim filterTime As TimeSpan

        ' TryParse leaves TestVal at 0 for empty or non-numeric text, so the labels are hidden for
        ' 0, negative or invalid input.
        Int32.TryParse(tbFilterValue.Text, TestVal)
        lblFilterTau.Visible = TestVal > 0
        lblFilterTime.Visible = TestVal > 0
        ' Values above 13 are clamped. Rewriting the text raises TextChanged again, and that
        ' second pass computes the labels for 13.
        If TestVal > 13 Then
            TestVal = 13
            tbFilterValue.Text = "13"
        End If
        If TestVal > 0 Then
            Select Case TestVal
                Case 0 : filterTau = TimeSpan.FromSeconds(0)
                Case 1 : filterTau = TimeSpan.FromSeconds(0.4)
                Case 2 : filterTau = TimeSpan.FromSeconds(0.9)
                Case 3 : filterTau = TimeSpan.FromSeconds(1.9)
                Case 4 : filterTau = TimeSpan.FromSeconds(3.9)
                Case 5 : filterTau = TimeSpan.FromSeconds(7.8)
                Case 6 : filterTau = TimeSpan.FromSeconds(15.8)
                Case 7 : filterTau = TimeSpan.FromSeconds(32)
                Case 8 : filterTau = TimeSpan.FromMinutes(1)
                Case 9 : filterTau = TimeSpan.FromMinutes(2.1)
                Case 10 : filterTau = TimeSpan.FromMinutes(4.2)
                Case 11 : filterTau = TimeSpan.FromMinutes(8.5)
                Case 12 : filterTau = TimeSpan.FromMinutes(17)
                Case 13 : filterTau = TimeSpan.FromMinutes(33.9)
            End Select
            ' The displayed settling time is five time constants. For example, 4 gives tau 3.9 s
            ' and time 19.5 s, and 13 gives tau 33.9 min and time 169.5 min.
            filterTime = TimeSpan.FromSeconds(filterTau.TotalSeconds * 5)
            lblFilterTau.Text = FormatTimeSpan(filterTau)
            lblFilterTime.Text = FormatTimeSpan(filterTime)
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the device is unprotected or the password was already entered in this
    ''' session. Otherwise it prompts for up to 8 characters and returns True only on an exact match
    ''' after trimming. An empty entry, a wrong password or an exception leaves the default False.
    ''' </summary>
    Private Function CheckWriteProtection() As Boolean
        Dim sTest As String

        Try
            If PasswordEntered = False And Device.Properties.Protection = True Then
                sTest = ProtectionInputBox.InputBox(LNG("$052Passwort eingeben"), LNG("$053Geräte Schreibschutz"), 8, False).Trim
                If sTest > "" Then
                    If sTest = Device.Properties.Password Then
                        ' PasswordEntered caches the success, so later edits on this form skip the
                        ' prompt.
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
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    Private Sub llChangeProtection_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llChangeProtection.LinkClicked
        Dim sTest As String

        Try

            ' Toggles write protection. Both directions only change Device.Properties and mark the
            ' data as changed; nothing is written to the device here.
            If Device.Properties.Protection = False Then
                sTest = ProtectionInputBox.InputBox(LNG("$054Passwort eingeben (max 8 Zeichen)"), LNG("$055Schreibschutz aktivieren"), 8, False).Trim
                If sTest > "" Then
                    Device.Properties.Password = sTest
                    Device.Properties.Protection = True
                    lblProtectionData.Text = LNG("$005Ein")
                    ' The user who set the password counts as authenticated, so further edits in
                    ' this session are not blocked by it.
                    PasswordEntered = True
                    DataIsChanged = True
                    btAdopt.Enabled = meRight(eUserRights.WriteToDevice)
                End If
            Else
                sTest = ProtectionInputBox.InputBox(LNG("$052Passwort eingeben"), LNG("$056Schreibschutz aufheben"), 8, False).Trim
                If sTest > "" Then
                    ' Protection is removed on a matching password, or on the literal "!resume!"
                    ' while Device.StatusInfo.PowerupTime is below 60. Or evaluates both sides.
                    If sTest = Device.Properties.Password Or (Device.StatusInfo.PowerupTime < 60 And sTest = "!resume!") Then
                        Device.Properties.Protection = False
                        lblProtectionData.Text = LNG("$004Aus")
                        lblStatus.Text = ""
                        DataIsChanged = True
                        btAdopt.Enabled = meRight(eUserRights.WriteToDevice)
                    Else
                        lblStatus.Text = LNG("$057Passwort falsch")
                    End If
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a protocol when either setting asks for one, optionally shows it, and deletes the
    ''' file again when only viewing was requested.
    ''' </summary>
    Private Sub CheckMakeProtokoll()
        Dim protocollFilename As String
        Dim moveFile As FileInfo

        Try
            If IniFile.StrHW4Set.bNewUnitProcollOpen = True Or IniFile.StrHW4Set.bNewUnitProcoll = True Then
                ' GenerateProtocoll receives bNewUnitProcoll, and the returned path is used both
                ' for the viewer and for the deletion below.
                protocollFilename = GenerateProtocoll(IniFile.StrHW4Set.bNewUnitProcoll)
                If IniFile.StrHW4Set.bNewUnitProcollOpen = True Then
                    Dim sp As New frmShowTextFile(protocollFilename)
                    sp.Show()
                    ' Owner is assigned after Show, which ties the viewer window to the main form.
                    sp.Owner = frmMain.GetMainRef
                End If
                If IniFile.StrHW4Set.bNewUnitProcoll = False Then
                    ' Verschieben des Protokolls hat nicht wunschgemäß funktioniert, wird vorläufig als Kopie im Protokollordner belassen
                    Thread.Sleep(1000) ' um File-Lockfehler zu vermeiden
                    moveFile = New FileInfo(protocollFilename)
                    ' The attributes are reset to Normal before deleting, so a read-only attribute
                    ' does not make File.Delete fail. The viewer opened above already got this
                    ' path before the delete.
                    If moveFile.Exists Then moveFile.Attributes = FileAttributes.Normal
                    System.IO.File.Delete(protocollFilename)
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub



#End Region

End Class
