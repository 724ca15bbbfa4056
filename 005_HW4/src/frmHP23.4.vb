' Handles the HP23 form's actions that change the device: contrast tests, a new bus address,
' language upload, unit selection, write protection and the optional unit protocol. Each editing
' handler first passes CheckWriteProtection, which prompts for the device password at most once
' per form session by caching success in PasswordEntered. Edits are only staged: the handlers set
' DataIsChanged and enable btAdopt according to the user's WriteToDevice right. Language upload is
' the exception and writes to the device straight away, with WriteDataProgress drawing the
' progress bar while Device.Write runs. Errors in every handler are logged through Event_Logg and
' never rethrown.
Imports System.IO
Imports System.Threading
Imports IxlaVia
Imports IxlaVia.AsciiProtocol

Partial Public Class frmHP23
    Inherits MyBaseForm

    ' Schreibvorgang einen Interval vom Vordergrund - Thread 
    Private Sub WriteDataProgress(ByVal WriteIndex As Integer, _
                             ByVal MaxIndex As Integer) Handles Device.WriteDataProgress
        ' WriteIndex 0 starts a transfer by resetting and showing the bar, an index from 1 up to
        ' MaxIndex reports progress, and any index beyond MaxIndex ends it by hiding the bar. For
        ' example, WriteIndex 50 of MaxIndex 200 shows "25%".
        Try
            If WriteIndex = 0 Then
                pbProgress.Value = 0
                pbProgress.Maximum = MaxIndex
                pbProgress.Visible = True
            Else
                If WriteIndex <= MaxIndex Then
                    lblStatus.Text = LNG("$050Writing") & " " & Format(WriteIndex / MaxIndex * 100, "0") & "%"
                    pbProgress.Value = WriteIndex
                Else
                    pbProgress.Visible = False
                End If
            End If
            ' The write runs on the UI thread, so the status strip is repainted and queued
            ' messages are pumped here; without this the bar and text would freeze until the write
            ' returns.
            Me.StatusStrip1.Refresh()
            Application.DoEvents()
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub
#Region "Contrast"


    Private Sub llContrast_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llContrast.LinkClicked
        Dim ctr As Integer

        Dim resultCode As eCODE
        Try

            If (CheckWriteProtection() = False) Then Return

            ' Test number 19 is sent with the trackbar value as its parameter; the device applies
            ' the contrast immediately, and the change is also flagged for adoption.
            Device.TestData.Parameter = tbContrast.Value
            Device.TestData.TestNumber = 19
            ' The command is retried only on TIMEOUT_ERROR, with a 10 ms pause between tries. ctr
            ' counts from 0 to 5, so there are at most six calls, and any other result code ends
            ' the loop at once.
            Do
                resultCode = Device.TestCommand(Device.TestData, 0)
                If Not (resultCode = eCODE.TIMEOUT_ERROR And ctr < 5) Then Exit Do
                ctr += 1
                Thread.Sleep(10)
            Loop
            lblStatus.Text = ""
            DataIsChanged = True
            btAdopt.Enabled = meRight(eUserRights.WriteToDevice)
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


#End Region

#Region "Address"


    Private Sub llChangeAddress_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llChangeAddress.LinkClicked
        Dim i As Integer
        Dim sString As String
        ' The pattern allows one or two digits only, and the Val check below caps the value at 63.
        ' So "7" and "63" pass, while "64", "007" and "-1" are rejected with a beep.
        Dim myRegex As New System.Text.RegularExpressions.Regex("^[0-9]{1,2}$")
        Dim bAddessFound As Boolean
        Try

            'Schreibschutz
            If (CheckWriteProtection() = False) Then Return
            sString = InputBox(LNG("$051Adresse eingeben"))

            ' InputBox returns an empty string on Cancel, so an empty answer is ignored without a
            ' beep.
            If sString > "" Then
                If myRegex.IsMatch(sString) = False Or Val(sString) > 63 Then

                    Beep()

                Else
                    'Adressenpruefung
                    Dim iInterface As Integer
                    Dim sAdress As String
                    ' The current unit is identified by its unit-side interface when one is
                    ' configured, otherwise by its master interface. This interface type and
                    ' address pair decides which other units share the same bus.
                    If StrUnit(INI_Index).sUnitInterfaceAdr = "" Then
                        iInterface = StrUnit(INI_Index).iMasterInterface
                        sAdress = StrUnit(INI_Index).sMasterInterfaceAdr
                    Else
                        iInterface = StrUnit(INI_Index).iUnitInterface
                        sAdress = StrUnit(INI_Index).sUnitInterfaceAdr
                    End If

                    ' Any StrUnit entry from index 1 up to the upper bound that has the requested
                    ' address and shares the interface type and address, on either its master or
                    ' unit side, counts as a conflict. Index 0 is not examined.
                    For i = 1 To UBound(StrUnit)
                        If StrUnit(i).byUnitAddress = Val(sString) Then
                            If iInterface = StrUnit(i).iMasterInterface Then
                                If sAdress = StrUnit(i).sMasterInterfaceAdr Then
                                    bAddessFound = True
                                End If
                            End If
                            If iInterface = StrUnit(i).iUnitInterface Then
                                If sAdress = StrUnit(i).sUnitInterfaceAdr Then
                                    bAddessFound = True
                                End If
                            End If
                        End If
                    Next
                    If bAddessFound = True Then
                        MsgBox(LNG("$063Adresse vergeben"), MsgBoxStyle.Critical, LNG("$062Adresskonflikt"))
                        Exit Sub
                    End If
                    ' Only the staged address and label change here; NewAddress is sent to the
                    ' device later, through the adopt path.
                    NewAddress = Val(sString)
                    lblAddressData.Text = sString

                    DataIsChanged = True
                    btAdopt.Enabled = meRight(eUserRights.WriteToDevice)

                End If
            End If
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Language"

    Private Sub LLbl1kLanguage_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLbl1kLanguage.LinkClicked
        Dim [OF] As New OpenFileDialog
        Dim sFile As String
        Dim sFilter As String
        Dim resultCode As eCODE
        Try
            'Schreibschutz
            If (CheckWriteProtection() = False) Then Return

            ' The pattern pairs show .LNG files first, with an all-files choice as the second
            ' option.
            sFilter = "*.LNG|*.LNG| *.*|*.*"
            [OF].Filter = sFilter
            ' The initial folder is the language\Unit folder under the application directory when
            ' it exists. Otherwise it is the configured properties directory, or the default SYS
            ' file path when that directory is empty.
            If (Directory.Exists(AppDirectory & "\language\Unit")) Then
                [OF].InitialDirectory = AppDirectory & "\language\Unit"
            Else
                If StrHW4Set.DirectoryProperties = "" Then
                    [OF].InitialDirectory = StrHW4Set.sDefaultPathSYSFile
                Else

                    [OF].InitialDirectory = StrHW4Set.DirectoryProperties
                End If
            End If
            If [OF].ShowDialog = DialogResult.OK Then
                sFile = [OF].FileName
                ' The file is loaded into Device.Language before anything is sent. A failed load
                ' shows the error text and skips the write completely.
                If DeviceBase.LoadFromXML(sFile, Device.Language) = True Then
                    ' SlaveMode is copied from the device so that the uploaded language block
                    ' carries the device's current slave setting.
                    Device.Language.SlaveMode = Device.Slave
                    resultCode = Device.Write(Device.Language, -1)
                    ' The bar is hidden whatever the result, in case the final out-of-range
                    ' progress event never arrived.
                    pbProgress.Visible = False
                    If resultCode = eCODE.SUCCESS Then
                        lblStatus.Text = LNG("$002OK")
                        ' User event 277 records the device name, serial number and chosen file,
                        ' and only after a successful write.
                        INI.WriteUserEvt(Now, 277, Device.MFG.DeviceName & " " & Device.MFG.SerialNumber & " " & [OF].FileName)
                    Else
                        lblStatus.Text = LNG("$006Fehler")
                    End If
                Else
                    lblStatus.Text = LNG("$006Fehler")
                End If
            End If
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "Unit"

    Private Sub ShowUnitChangeWarning()
        ' A Static local in an instance method keeps its value for the life of this form instance,
        ' so the warning appears once per open form no matter which unit control triggers it.
        Static firstTime As Boolean = True
        Try
            If firstTime Then
                MsgBox(LNG("$190Einheiten werden geändert, Eingaben für Alarm und Druck kontrollieren!"), _
                        MsgBoxStyle.OkOnly, LNG("$191Einheiten ändern"))
                firstTime = False
            End If

        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub llUnitEnglish_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llUnitEnglish.LinkClicked
        Try
            ShowUnitChangeWarning()
            ' The English preset sets Fahrenheit, BTU/lb, PSI, gr/ft³ and gr/lb together, so the
            ' five units never end up mixed.
            Device.Properties.UnitTemp = HP23.HP23Properties.eUnit.UNIT_F
            Device.Properties.UnitEnthalpie = HP23.HP23Properties.eUnit.UNIT_BTUlb
            Device.Properties.UnitPressure = HP23.HP23Properties.eUnit.UNIT_PSI
            Device.Properties.UnitConcVolume = HP23.HP23Properties.eUnit.UNIT_grft3
            Device.Properties.UnitConcWeigth = HP23.HP23Properties.eUnit.UNIT_grlb

            ' ResetBindings(False) tells the bound controls that values changed but the schema did
            ' not, so they reread every property, including the unit combo boxes.
            PropertiesBinding.ResetBindings(False)
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub llUnitMetric_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llUnitMetric.LinkClicked
        Try
            ShowUnitChangeWarning()
            Device.Properties.UnitTemp = HP23.HP23Properties.eUnit.UNIT_C
            Device.Properties.UnitEnthalpie = HP23.HP23Properties.eUnit.UNIT_kJkg
            Device.Properties.UnitPressure = HP23.HP23Properties.eUnit.UNIT_hPa
            Device.Properties.UnitConcVolume = HP23.HP23Properties.eUnit.UNIT_gm3

            Device.Properties.UnitConcWeigth = HP23.HP23Properties.eUnit.UNIT_gkg
            ' The metric preset uses Celsius, kJ/kg, hPa, g/m³ and g/kg, then refreshes the
            ' bindings just like the English preset.
            PropertiesBinding.ResetBindings(False)
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub cmbUnitTemperature_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUnitTemperature.SelectionChangeCommitted
        ' The combo boxes only show the warning; the chosen unit itself reaches Device.Properties
        ' through their data binding.
        ShowUnitChangeWarning()
    End Sub

    Private Sub cmbUnitAbsHumi_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUnitAbsHumi.SelectionChangeCommitted
        ShowUnitChangeWarning()
    End Sub

    Private Sub cmbUnitConcentration_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUnitConcentration.SelectionChangeCommitted
        ShowUnitChangeWarning()
    End Sub

    Private Sub cmbUnitEnthalpie_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUnitEnthalpie.SelectionChangeCommitted
        ShowUnitChangeWarning()
    End Sub

    Private Sub cmbUnitPressure_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUnitPressure.SelectionChangeCommitted
        ShowUnitChangeWarning()
    End Sub

#End Region

#Region "Protection"
    ''' <summary>
    ''' Ueberprueft Passwort 
    ''' Gibt die Methode true zurueck, wird die aufrufende Funktion ausgefuehrt
    ''' </summary>
    Private Function CheckWriteProtection() As Boolean
        Try
            ' A prompt appears only while protection is on and no correct password has yet been
            ' entered on this form. In every other case the caller may go on.
            If (PasswordEntered = False And Device.Properties.Protection = True) Then
                Dim sPassword As String
                sPassword = ProtectionInputBox.InputBox(LNG("$052Passwort eingeben"), LNG("$053Geräte Schreibschutz"), 8, False)
                sPassword = sPassword.Trim
                ' An empty or cancelled entry leaves the function's default result of False and
                ' shows no message, so the calling handler just returns.
                If (sPassword > "") Then
                    If (sPassword = Device.Properties.Password) Then
                        ' Caching success here means that later edits in the same form session
                        ' skip the prompt.
                        PasswordEntered = True
                        ' A wrong password, an exception or an empty entry all leave the result
                        ' False. Callers therefore treat any failure as "do not write".
                        CheckWriteProtection = True
                        lblStatus.Text = ""
                    Else
                        lblStatus.Text = LNG("$057Passwort falsch")
                    End If
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Function

    Private Sub llChangeProtection_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llChangeProtection.LinkClicked
        Try
            ' When protection is off, this link turns it on with a new trimmed password of at most
            ' 8 characters. When protection is on, the link asks for a password to turn it off.
            If (Device.Properties.Protection = False) Then
                Dim sPassword As String
                sPassword = ProtectionInputBox.InputBox(LNG("$054Passwort eingeben (max 8 Zeichen)"), LNG("$055Schreibschutz aktivieren"), 8, False)
                sPassword = sPassword.Trim
                If sPassword > "" Then
                    Device.Properties.Password = sPassword
                    Device.Properties.Protection = True
                    lblProtectionData.Text = LNG("$005Ein")
                    ' The user who sets the password is treated as already logged in, so their
                    ' next edits are not blocked by their own new protection.
                    PasswordEntered = True

                    DataIsChanged = True
                    btAdopt.Enabled = meRight(eUserRights.WriteToDevice)
                End If
            Else
                Dim sPassword As String
                sPassword = ProtectionInputBox.InputBox(LNG("$052Passwort eingeben"), LNG("$056Schreibschutz aufheben"), 8, False)
                sPassword = sPassword.Trim
                If (sPassword > "") Then
                    ' Besides the stored password, a fixed literal is also accepted, but only
                    ' while Device.StatusInfo.PowerupTime is below 60.
                    If (sPassword = Device.Properties.Password Or (Device.StatusInfo.PowerupTime < 60 And sPassword = "!resume!")) Then
                        ' The stored password is left in Device.Properties; only the Protection
                        ' flag is cleared and staged for adoption.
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
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Unit Protokoll wenn offen dann generieren anschauen und löschen
    ''' </summary>
    Private Sub CheckMakeProtokoll()
        Dim sFileName As String
        Dim M_FileInfo As FileInfo
        Try
            ' bNewUnitProcollOpen asks for the protocol to be shown, and bNewUnitProcoll asks for
            ' it to be kept. Either flag causes a protocol file to be generated.
            If IniFile.StrHW4Set.bNewUnitProcollOpen Or IniFile.StrHW4Set.bNewUnitProcoll Then

                ' The keep flag is passed to GenerateProtocoll, and the returned file name is used
                ' for both viewing and deleting.
                sFileName = GenerateProtocoll(IniFile.StrHW4Set.bNewUnitProcoll)
                If (IniFile.StrHW4Set.bNewUnitProcollOpen = True) Then
                    Dim FormChart As New frmShowTextFile(sFileName)

                    FormChart.Show()
                    ' The viewer is shown without waiting, and the main form becomes its owner.
                    FormChart.Owner = frmMain.GetMainRef
                End If
                'Oeffent Protkoll löschen
                If (IniFile.StrHW4Set.bNewUnitProcoll) = False Then

                    Thread.Sleep(1000)
                    M_FileInfo = New FileInfo(sFileName)
                    If (M_FileInfo.Exists = True) Then
                        ' Resetting the attributes to Normal clears a read-only flag, which would
                        ' otherwise make File.Delete fail.
                        M_FileInfo.Attributes = FileAttributes.Normal
                    End If
                    File.Delete(sFileName)
                End If

            End If
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


End Class
