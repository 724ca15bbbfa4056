''' <summary>
''' Shows an update prompt when a newer HW4 version or a different MN version is found, waits for
''' the user's choice and then carries out the chosen update. Activated runs once, sets the captions
''' and calls LoadIt, which compares the versions in Data, adds at most one checked item to
''' CheckedListBox1 and waits up to 15 seconds while pumping messages. ButtonPressed and Cancel are
''' shared flags: the list and checkbox handlers set ButtonPressed to end the wait with True, and
''' Button2 sets Cancel to end it with False. Button1 performs the update and clears ButtonPressed,
''' which releases the loop in Activated.
''' </summary>
Public Class InetForm
    ''' <summary>
    ''' While True, Activated keeps pumping messages after LoadIt returns; Button1 and Button2 clear
    ''' it.
    ''' </summary>
    Dim ButtonPressed As Boolean
    ''' <summary>
    ''' Guards Activated so the captions are loaded and LoadIt runs only on the first activation.
    ''' </summary>
    Dim OnlyOneTime As Boolean
    Private Cancel As Boolean
    ''' <summary>
    ''' Passed to InetUpdate.OnlyCompare in LoadIt; its installed and target versions, comment and
    ''' links are read afterwards by LoadIt and Button1.
    ''' </summary>
    Dim Data As InetUpdate.IniData = New InetUpdate.IniData
    ''' <summary>
    ''' UpdateHW4 and UpdateMN are never both True, because LoadIt sets them in exclusive branches.
    ''' </summary>
    Private Structure InfoText
        Dim UpdateHW4 As Boolean
        Dim UpdateMN As Boolean
        Dim UpdateOK As Boolean
        Dim Display As String
    End Structure

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        Try
            InitializeComponent()
        Catch er As Exception
            Var.Event_Logg(er.Message, er.StackTrace)
        End Try

    End Sub

    Private Sub InetForm_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try

            If OnlyOneTime Then Exit Sub
            Me.Text = Var.INI.ReadLanguageFile(IniFile.Languagefile, "[InetForm]", "000002")
            CheckBox1.Text = Var.INI.ReadLanguageFile(IniFile.Languagefile, "[InetForm]", "000005")
            Button1.Text = Var.INI.ReadLanguageFile(IniFile.Languagefile, "[InetForm]", "000006")
            Button2.Text = Var.INI.ReadLanguageFile(IniFile.Languagefile, "[InetForm]", "000009")
            OnlyOneTime = True
            If LoadIt() Then
                Me.Visible = True
                Me.Focus()
                ' LoadIt returns True only once ButtonPressed is set, so this loop keeps the
                ' handler running until a button clears the flag.
                While ButtonPressed
                    Application.DoEvents()
                    System.Threading.Thread.Sleep(100)
                End While
            End If

        Catch er As Exception
            Var.Event_Logg(er.Message, er.StackTrace)
        End Try
    End Sub

    Public Function LoadIt() As Boolean
        Dim BeginTime As Long
        Dim InetObj As New InetUpdate
        Dim HW4Version, SollHW4Version As String
        Dim Sperre As Boolean = False
        Dim DispText As InfoText
        DispText.UpdateHW4 = False
        DispText.UpdateMN = False
        DispText.UpdateOK = False
        Dim sTemp As String
        Dim Zahl As Byte
        Dim Error_Renamed As Exception
        Try

            'Updates prüfen
            DispText.Display = ""
            sTemp = Var.INI.ReadLanguageFile(IniFile.Languagefile, "[InetForm]", "000001")
            ' When OnlyCompare returns False the form is closed and no update is offered.
            If InetObj.OnlyCompare(Data, sTemp) = False Then Me.Visible = False : Me.Hide() : Me.Close() : Return False

            ' The prefix is added if missing so that Substring(1) on VersionHW4 drops exactly the
            ' V; SollHW4 is assumed to carry it already.
            If Mid(Data.VersionHW4, 1, 1) <> "V" Then Data.VersionHW4 = "V" & Data.VersionHW4
            'Update HW4 Programm
            HW4Version = Data.VersionHW4.Substring(1)
            Dim mVersion() As String = HW4Version.Split(".")
            SollHW4Version = Data.SollHW4.Substring(1)

            Dim vVersion() As String = SollHW4Version.Split(".")
            ' Compares the three parts numerically from the left and stops at the first
            ' difference. Installed V4.2.7 against target V4.3.0 sets Sperre at the second part,
            ' while V4.3.1 against V4.2.9 stops there with Sperre False, as equal versions do.
            ' Fewer than three parts or a non-numeric part throws; the exception is logged and
            ' LoadIt returns False.
            For Zahl = 0 To 2
                If CInt(vVersion(Zahl)) > CInt(mVersion(Zahl)) Then
                    Sperre = True
                    Exit For
                ElseIf CInt(vVersion(Zahl)) < CInt(mVersion(Zahl)) Then
                    Exit For
                End If
            Next


            ' An HW4 update takes precedence and the MN check runs only without one, so the list
            ' holds at most one item, which Button1 relies on when it removes index 0.
            If Sperre And IniFile.brasatraINFO.sUpdateHW4 Then
                CheckedListBox1.Items.Add(Var.INI.ReadLanguageFile(IniFile.Languagefile, "[InetForm]", "000008") & ": " & Data.SollHW4)
                Me.CheckedListBox1.SetItemChecked(CheckedListBox1.Items.Count - 1, True)
                DispText.UpdateHW4 = True
                DispText.UpdateOK = True
                'Das MeasuringNode prüfen
            ElseIf Data.VersionMN <> Data.SollMN And IniFile.brasatraINFO.sUpdateInfo Then
                CheckedListBox1.Items.Add(Var.INI.ReadLanguageFile(IniFile.Languagefile, "[InetForm]", "000007") & ": " & Data.SollMN)
                Me.CheckedListBox1.SetItemChecked(CheckedListBox1.Items.Count - 1, True)
                DispText.UpdateMN = True
                DispText.UpdateOK = True

            Else
                DispText.UpdateOK = False
            End If
            If DispText.UpdateHW4 Then

                If Mid(Data.VersionHW4, 1, 1) <> "V" Then Data.VersionHW4 = "V" & Data.VersionHW4
                ' Compares only the second character, the first digit of the major number: target
                ' V5.0.0 against installed V4.9.1 compares '5' with '4' and picks text 000004,
                ' while a same-major update picks 000003.
                If Mid(Data.SollHW4, 2, 1) <> Mid(Data.VersionHW4, 2, 1) And Data.VersionHW4 <> "V" Then
                    DispText.Display = Var.INI.ReadLanguageFile(IniFile.Languagefile, "[InetForm]", "000004")
                Else
                    DispText.Display = Var.INI.ReadLanguageFile(IniFile.Languagefile, "[InetForm]", "000003")
                End If
            End If
            ' For an MN update the text comes from Data.MNComment; when neither update was found
            ' the form closes and LoadIt returns False.
            If DispText.UpdateMN Then
                DispText.Display = Data.MNComment
            Else
                If DispText.UpdateHW4 = False Then Me.Visible = False : Me.Hide() : Me.Close() : Return False
            End If

            'Text Ausgeben
            Label1.Text = DispText.Display
            Me.CheckedListBox1.CheckOnClick = True
            Me.CheckedListBox1.Visible = True
            Me.Label1.TextAlign = ContentAlignment.MiddleLeft
            Me.Label1.Visible = True
            Me.Visible = True
            Me.Show()
            Application.DoEvents()
            BeginTime = Environment.TickCount()
            ' The difference is masked to 32 bits so the 15-second limit still works when
            ' TickCount wraps: BeginTime 2147483000 and a later TickCount of -2147483000 give
            ' -4294966000, which the mask turns into 1296 ms.
            While ((Environment.TickCount - BeginTime) And &HFFFFFFFFL) < 15000
                If ButtonPressed Then
                    Return True
                End If
                If Cancel Then
                    Exit While
                End If

                Application.DoEvents()
                System.Threading.Thread.Sleep(100)
            End While
            ' Reached on timeout or Cancel, because a button press already returned True inside
            ' the loop.
            If ButtonPressed = False Or Cancel = True Then Me.Visible = False : Me.Hide() : Me.Close() : Return False


        Catch Error_Renamed
            Var.Event_Logg(Error_Renamed.Message, Error_Renamed.StackTrace)
        End Try
    End Function

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        Dim InetObj As New InetUpdate
        Dim checkState As System.Windows.Forms.CheckState
        Try
            ' Unchecks every checked list item, so a checked CheckBox1 and checked list items
            ' exclude each other.
            For Each index As Integer In CheckedListBox1.CheckedIndices
                checkState = CheckedListBox1.GetItemCheckState(index)
                If checkState = CheckState.Checked Then
                    checkState = CheckState.Unchecked
                    CheckedListBox1.SetItemCheckState(index, checkState)
                End If
            Next
            ' Checking the box ends the wait in LoadIt with True.
            If CheckBox1.Checked Then
                CheckBox1.Checked = True
                ButtonPressed = True
            Else
                CheckBox1.Checked = False
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim InetObj As New InetUpdate
        Dim checkState As System.Windows.Forms.CheckState
        Try

            For Each index As Integer In CheckedListBox1.CheckedIndices
                checkState = CheckedListBox1.GetItemCheckState(index)
                If checkState = CheckState.Checked Then
                    checkState = CheckState.Unchecked
                    CheckedListBox1.SetItemCheckState(index, checkState)
                End If
            Next
            If CheckBox1.Checked Then
                CheckBox1.Checked = True
                ButtonPressed = False
            Else
                CheckBox1.Checked = True
                ButtonPressed = True
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Clearing CheckBox1 fires its CheckedChanged handler, which also unchecks the list items;
    ''' ButtonPressed then ends the LoadIt wait with True.
    ''' </summary>
    Private Sub CheckedListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBox1.SelectedIndexChanged

        Dim InetObj As New InetUpdate
        Try
            If CheckBox1.Checked Then
                CheckBox1.Checked = False
            End If
            ButtonPressed = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim BeginTime As Integer
        Dim InetObj As New InetUpdate
        Dim url As String
        Dim request As System.Net.WebRequest
        Dim respone As System.Net.WebResponse
        Try
            ' With the checkbox set, the target versions are only recorded in brasatraINFO and
            ' nothing is installed.
            If Me.CheckBox1.Checked Then
                IniFile.brasatraINFO.sHumidityINFO = Data.SollMN
                IniFile.brasatraINFO.sHW4Update = Data.SollHW4
                Me.Visible = False
                Me.Hide()
                Me.Close()
                ButtonPressed = False
                Return
            Else

                Application.DoEvents()
                ' Items are found by their caption text; RemoveAt(0) relies on LoadIt having added
                ' only this one item.
                If Me.CheckedListBox1.FindString(Var.INI.ReadLanguageFile(IniFile.Languagefile, "[InetForm]", "000007")) <> -1 Then
                    CheckedListBox1.Items.RemoveAt(0)
                    Me.Visible = False
                    Application.DoEvents()
                    InetObj.OpenPdf(Data.LinkInetMN)
                    IniFile.brasatraINFO.sHumidityINFO = Data.SollMN
                End If
                If Me.CheckedListBox1.FindString(Var.INI.ReadLanguageFile(IniFile.Languagefile, "[InetForm]", "000008")) <> -1 Then
                    CheckedListBox1.Items.RemoveAt(0)
                    Me.Visible = False
                    Application.DoEvents()
                    url = ""
                    ' The query carries the installed version and licence data: the numeric IDs
                    ' are zero-padded to 2, 8 and 5 digits and the text fields are URL-encoded,
                    ' while the download link is appended unchanged.
                    url = url & "http://updates.example/div/me/hw4/mail.php?SoftName=HW4" & "&"
                    url = url & "&VersionNr=" & Var.GetHW4Version
                    url = url & "&ID1=" & Format(IniFile.StrLiscense.ByLiscenseID, "00")
                    url = url & "&ID2=" & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000")
                    url = url & "&ID3=" & Format(IniFile.StrLiscense.lLiscenseKey, "00000")
                    url = url & "&Firma=" & System.Net.WebUtility.UrlEncode(IniFile.StrLiscense.sLiscenseCompany)
                    url = url & "&Name=" & System.Net.WebUtility.UrlEncode(IniFile.StrLiscense.sLiscenseUser)
                    url = url & "&email=" & System.Net.WebUtility.UrlEncode(IniFile.StrLiscense.sLiscenseEmail)
                    url = url & "&Ort=" & System.Net.WebUtility.UrlEncode(IniFile.StrLiscense.sLiscenseTown)
                    url = url & "&Land=" & System.Net.WebUtility.UrlEncode(IniFile.StrLiscense.sLiscenseCountry)
                    url = url & "&Telefon=" & System.Net.WebUtility.UrlEncode(IniFile.StrLiscense.sLiscenseTel)
                    url = url & "&download=" & Data.LinkInetHW4

                    'Vorher HW4 deinstallieren
                    If InetObj.DeInstallFile(My.Application.Info.Version.ToString(3)) = False Then

                        System.Diagnostics.Process.Start(url)
                        InetObj.WriteFile(Data.SollHW4, "HW4.actually=")
                        IniFile.brasatraINFO.sHW4Update = Data.SollHW4
                        Me.Close()
                        Return
                    End If

                    If MsgBox(Var.INI.ReadLanguageFile(IniFile.Languagefile, "[InetForm]", "000010") & vbCr & Var.INI.ReadLanguageFile(IniFile.Languagefile, "[form.uCtrlSingle.measure]", "000413") & vbCr & Var.INI.ReadLanguageFile(IniFile.Languagefile, "[InetForm]", "000011"), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        ' The request uses a 100 ms timeout and any failure is ignored, so the
                        ' updater starts whether or not the server answered.
                        request = System.Net.WebRequest.Create(url)
                        request.Timeout = 100
                        request.ContentType = "application/x-www-form-urlencoded"
                        request.Method = "GET"
                        Try
                            respone = request.GetResponse()
                        Catch
                        End Try

                        IniFile.brasatraINFO.sHW4Update = Data.SollHW4
                        ' Starts the updater from the tools folder, with its path quoted, passing
                        ' the current three-part version and Var.MyFolder, each followed by a
                        ' semicolon.
                        System.Diagnostics.Process.Start(Chr(34) & Var.AppDirectory & "\tools\HW4-Update.exe" & Chr(34), My.Application.Info.Version.ToString(3) & ";" & Var.MyFolder & ";")
                        BeginTime = Environment.TickCount()
                        ' Pumps messages for about 3 seconds, using the same wrap-safe mask as
                        ' LoadIt, before End terminates the whole application.
                        While ((CLng(Environment.TickCount) - BeginTime) And &HFFFFFFFFL) < 3000
                            Application.DoEvents()
                            System.Threading.Thread.Sleep(100)
                        End While
                        End
                    End If
                End If
                ' Closes the form once every offered item has been handled.
                If Me.CheckedListBox1.Items.Count = 0 Then Me.Hide() : Me.Close() : ButtonPressed = False

            End If

        Catch ex As Exception
            If Me.CheckedListBox1.Items.Count = 0 Then Me.Hide() : Me.Close() : ButtonPressed = False
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
        ' Clearing the flag lets the waiting loop in Activated finish.
        ButtonPressed = False
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            ' Cancel makes the wait loop in LoadIt exit so it returns False.
            Cancel = True
            Me.Hide()
            Me.Close()
            ButtonPressed = False

        Catch er As Exception
            Var.Event_Logg(er.Message, er.StackTrace)
        End Try
    End Sub

End Class
