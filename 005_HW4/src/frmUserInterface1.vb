Option Strict Off
Option Explicit On 
Imports System.IO

Public Class frmUserInterface1

    ''' <summary>
    ''' Shared flag that Button4_Click reads and clears after the ID dialog closes. When it is True,
    ''' this form is sent behind other windows once.
    ''' </summary>
    Public Shared IINet As Boolean


    ''' <summary>
    ''' Starts True. Check_FreeCod sets it False when the trial has run out, has not begun yet, or
    ''' its data cannot be parsed.
    ''' </summary>
    Dim Trial As Boolean = True

    ''' <summary>
    ''' Load runs the first-start language choice before Set_Userinterface, so the button texts are
    ''' read from the newly chosen language file.
    ''' </summary>
    Private Sub frmUserInterface1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            If HW4.Var.firstStart Then firstLanguage()
            Me.Opacity = 100

            'Lade das Userinterface
            Set_Userinterface()

            'Laden der Picture aus dem Pictureverziechnis
            Dim Files As String()
            ' Only JPEG files in the picture folder below the start-up path whose names begin with
            ' "Software_" are candidates.
            Files = Directory.GetFiles(Application.StartupPath + "/picture", "Software_*.jpg")
            Dim TotalCount As Integer
            TotalCount = Files.Length
            If TotalCount > 0 Then
                Dim lTZufall As Integer = 0
                Dim generator As Random = New Random
                ' Next(TotalCount) returns a value from 0 to TotalCount - 1, so with three files
                ' the index is 0, 1 or 2 and always valid for Files.
                lTZufall = generator.Next(TotalCount)

                Dim backgr_image As Image
                ' Image.FromFile raises OutOfMemoryException for a file that is not a valid image;
                ' the handler below then keeps the default background.
                backgr_image = Image.FromFile(Files(lTZufall))
                ' A 32-bit copy: Mono draws the transparent buttons and labels over a centred 24-bit JPEG as blank boxes.
                Pic1_0.BackgroundImage = New Bitmap(backgr_image)
            End If
        Catch ex1 As OutOfMemoryException
            ' Returning from this Catch still runs the Finally block, so the auto-continue timer
            ' starts even when the picture failed to load.
            Return
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            End
        Finally
            ' Timer1 is armed only when the auto-continue box is checked; its tick checks the ID
            ' and closes the form without user input.
            If CkBx1.Checked Then
                Timer1.Enabled = True
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Lets the user pick a language file on first start; cancelling, or choosing a name without
    ''' "txt" or "TXT", leaves the current language unchanged.
    ''' </summary>
    Private Sub firstLanguage()
        Dim tmfilter As String = ""
        Try
            ' The caption in front of the pattern comes from the current language file, so the
            ' dialog is labelled in the language in effect before the choice.
            tmfilter = HW4.Var.INI.ReadLanguageFile("[form.optionHW4]", "000211").Trim & "*.TXT |*.TXT;*.txt"

            OpenFileDialog1.InitialDirectory = HW4.Var.AppDirectory & "\language"
            OpenFileDialog1.Filter = tmfilter
            OpenFileDialog1.Title = HW4.Var.INI.ReadLanguageFile("[form.optionHW4]", "000201")
            Me.Visible = True
            Me.BringToFront()

            ' The extension test is case-sensitive for exactly "txt" and "TXT", and the text must
            ' appear after the first character of the path.
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK AndAlso (OpenFileDialog1.FileName.IndexOf("txt") > 0 Or OpenFileDialog1.FileName.IndexOf("TXT") > 0) Then

                Dim objReader As New StreamReader(OpenFileDialog1.FileName)
                Dim line As String = ""
                line = objReader.ReadLine
                objReader.Close()

                'Die Datei ist OK
                HW4.Var.INI.ReadLanguageFileFromDisk()
                ' Only the bare file name is stored as the language; the language file is then
                ' read again so later lookups use the new one.
                HW4.IniFile.Languagefile = meNewLanquage(OpenFileDialog1.FileName)
                HW4.Var.INI.ReadLanguageFileFromDisk()
            Else
                'kein OK     Keine neue eingelesen
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the file name without folder or extension; for example, a path ending in
    ''' "\language\Deutsch.txt" gives "Deutsch". On failure it logs and returns an empty string.
    ''' </summary>
    Private Function meNewLanquage(ByVal NewFile As String) As String
        Try
            Return IO.Path.GetFileNameWithoutExtension(NewFile)

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            Return ""
        End Try
    End Function

    Private Sub Set_Userinterface()
        Try
            ' Together these three styles make the form paint through one off-screen buffer, which
            ' reduces flicker over the background picture.
            Me.SetStyle(ControlStyles.DoubleBuffer, True)
            Me.SetStyle(ControlStyles.UserPaint, True)
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)

            ' The label is cleared first, so an ID that matches none of the cases below shows
            ' nothing.
            lblHW4_Type.Text = ""

            If HW4.IniFile.StrLiscense.ByLiscenseID = 1 Then lblHW4_Type.Text = "Supervisor"

            ' For ID 5 the label text is written by Check_FreeCod, which shows the remaining trial
            ' days instead of an edition name.
            If HW4.IniFile.StrLiscense.ByLiscenseID = 5 Then
                '	Trial   *	PTH141-3
                Check_FreeCod(HW4.IniFile.StrLiscense.lLiscenseSNR)
            End If

            If HW4.IniFile.StrLiscense.ByLiscenseID = 12 Then
                If HW4.Var.HW4IsValidated() Then
                    lblHW4_Type.Text = "Validated"
                Else
                    lblHW4_Type.ForeColor = Color.Red
                    lblHW4_Type.Text = "not Validated"
                End If
            End If

            If HW4.IniFile.StrLiscense.ByLiscenseID = 20 Then lblHW4_Type.Text = "Lite"
            If HW4.IniFile.StrLiscense.ByLiscenseID = 24 Then lblHW4_Type.Text = "Edition"
            If HW4.IniFile.StrLiscense.ByLiscenseID = 64 Then lblHW4_Type.Text = "Professional"
            If HW4.IniFile.StrLiscense.ByLiscenseID = 86 Then lblHW4_Type.Text = "Professional AW Quick"
            If HW4.IniFile.StrLiscense.ByLiscenseID = 88 Then lblHW4_Type.Text = "Professional OPC"
            If HW4.IniFile.StrLiscense.ByLiscenseID = 90 Then lblHW4_Type.Text = "OEM Edition"
            If HW4.IniFile.StrLiscense.ByLiscenseID = 98 Then lblHW4_Type.Text = "Production EX"
            If HW4.IniFile.StrLiscense.ByLiscenseID = 99 Then lblHW4_Type.Text = "Production"
            ' ID 0 hides the auto-continue box, so that setting can only be changed once some
            ' licence ID is set.
            If HW4.IniFile.StrLiscense.ByLiscenseID = 0 Then
                CkBx1.Visible = False
            Else
                CkBx1.Visible = True
            End If
            Panel1.Visible = HW4.IniFile.StrHW4Set.OEM

            Button1.Text = HW4.Var.INI.ReadLanguageFile("[UserInterFace1.Button]", "000000")
            Button2.Text = HW4.Var.INI.ReadLanguageFile("[UserInterFace1.Button]", "000001")
            Button4.Text = HW4.Var.INI.ReadLanguageFile("[UserInterFace1.Button]", "000003")
            Button5.Text = HW4.Var.INI.ReadLanguageFile("[UserInterFace1.Button]", "000004")
            Button6.Text = HW4.Var.INI.ReadLanguageFile("[UserInterFace1.Button]", "000005")
            lblVers.Text = HW4.Var.INI.ReadLanguageFile("[HW4.Global]", "000001") & " " & HW4.Var.GetHW4Version
            CkBx1.Text = HW4.Var.INI.ReadLanguageFile("[UserInterFace1.Button]", "000006")
            ' The stored setting decides the box state. When it is checked, the controls below are
            ' hidden because Timer1 will close the form on its own.
            CkBx1.Checked = HW4.IniFile.StrHW4Set.UserInterfaceVisible
            If CkBx1.Checked Then
                Button1.Visible = False
                Button2.Visible = False
                Button4.Visible = False
                Button5.Visible = False
                Button6.Visible = False
                CkBx1.Visible = False
                Pic1_1.Visible = False
                Pic1_2.Visible = False
            End If
            ' DoEvents lets the form repaint with its new texts before the INI check, which may
            ' block on a message box.
            Application.DoEvents()

            'prüfen ob HW4.INI vorhanden		
            Dim lCheck As Object = HW4.Var.CurrentDirectory & "\HW4.INI"
            ' The INI file is looked for in the current directory first, then in the application
            ' directory. If it is found only in the latter, WriteIniFile is called.
            If FileExists(lCheck) = False Then
                lCheck = HW4.Var.AppDirectory & "\HW4.INI"
                If FileExists(lCheck) = False Then
                    ' With no INI file in either place, the program shows the error and stops with
                    ' End.
                    MessageBox.Show("Error 000001" & HW4.Var.CurrentDirectory & "\HW4.INI")
                    End
                End If
                HW4.Var.INI.WriteIniFile()
            End If
            ' The warning label is shown only for IDs 1, 98 and 99, the IDs labelled "Supervisor",
            ' "Production EX" and "Production" above.
            If HW4.IniFile.StrLiscense.ByLiscenseID = 1 Or HW4.IniFile.StrLiscense.ByLiscenseID = 99 Or HW4.IniFile.StrLiscense.ByLiscenseID = 98 Or HW4.IniFile.StrLiscense.ByLiscenseID = 1 Then
                LblWarning.Visible = True
            Else
                LblWarning.Visible = False
            End If
            Dim marnig As String = ""
            marnig = marnig & "This version of HW4 is not intended to be used by the end-user." & Chr(10)
            marnig = marnig & "By using this version, you may damage your device." & Chr(10)
            marnig = marnig & "You may order an official version of the HW4 from orders@vendor.example" & Chr(10)
            marnig = marnig & Chr(10)
            LblWarning.Text = marnig
            Me.Opacity = 100
            Me.Visible = True

            ' Hiding Button5 for OEM overrides the visibility set earlier, so the help button
            ' never shows while the OEM setting is on.
            If HW4.IniFile.StrHW4Set.OEM Then Button5.Visible = False
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            End
        End Try
    End Sub

    ''' <summary>
    ''' Dir returns an empty string when no file matches, so any non-empty result counts as
    ''' existing.
    ''' </summary>
    Public Function FileExists(ByRef Filename As Object) As Boolean
        Try
            Return Dir(Filename) <> ""
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    Private Sub CheckBox_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CkBx1.Click

        Try
            ' The setting is updated on every click, so the next start uses it to decide whether
            ' the buttons are hidden and the timer runs.
            HW4.IniFile.StrHW4Set.UserInterfaceVisible = CkBx1.Checked
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub
    ''' <summary>
    ''' Builds the ID string from the licence ID padded to two digits and the serial padded to
    ''' eight; for example, ID 5 and serial 1234 give "0500001234". This string is checked against
    ''' the key padded to five digits.
    ''' </summary>
    Private Sub CheckID()
        Try
            Dim strTEMP As String
            strTEMP = Format(HW4.IniFile.StrLiscense.ByLiscenseID, "00") & Format(HW4.IniFile.StrLiscense.lLiscenseSNR, "00000000")
            If Generate_HW4Code(strTEMP, Format(HW4.IniFile.StrLiscense.lLiscenseKey, "00000")) Then
                HW4.Var.IDOK = True
                ' A valid ID 24 also sets the administrator flag.
                If HW4.IniFile.StrLiscense.ByLiscenseID = 24 Then HW4.Var.Administrator = True
            Else
                ' On a failed check the ID dialog is shown modally, so the user can enter a new
                ' licence before this method returns.
                Dim frm1 As New frmHW4_ID
                HW4.Var.IDOK = False
                frm1.ShowDialog()

            End If
            ' The trial check runs after the ID check, so an expired trial resets the key to
            ' "00000" only for later checks, not for this one.
            If HW4.IniFile.StrLiscense.ByLiscenseID = 5 Then
                '	Trial   *	PTH141-3
                Check_FreeCod(HW4.IniFile.StrLiscense.lLiscenseSNR)
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            End
        End Try

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try

            ' Disabling the timer first makes the tick a one-shot, so the ID check and close run
            ' only once.
            Timer1.Enabled = False

            If CkBx1.Checked Then
                CheckID()
                ' When auto-continue cannot validate the ID, the setting is switched off before
                ' End, so the next start shows the buttons again.
                If HW4.Var.IDOK = False Then
                    CkBx1.Checked = False
                    HW4.IniFile.StrHW4Set.UserInterfaceVisible = False
                    End
                Else
                    ' Closing with IDOK True passes through the Closing handler without ending the
                    ' program.
                    Me.Close()
                End If
            End If


        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Pic1_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pic1_1.Click
        Try
            Try
                ' Both picture links open a URL read from the [HW4URL] section. If starting it
                ' fails, the update flag is cleared and the error is not logged.
                Process.Start(HW4.Var.INI.ReadLanguageFile("[HW4URL]", "000002"))
            Catch ex As Exception
                HW4.IniFile.brasatraINFO.sUpdateHW4 = False
                Return
            End Try
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Pic1_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pic1_2.Click
        Try
            Try
                Process.Start(HW4.Var.INI.ReadLanguageFile("[HW4URL]", "000001"))
            Catch ex As Exception
                HW4.IniFile.brasatraINFO.sUpdateHW4 = False
                Return
            End Try
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Any close while IDOK is False, including the window's close box, ends the whole program
    ''' rather than just this form.
    ''' </summary>
    Private Sub frmUserInterface1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        Try
            'beenden , kein Event
            If HW4.Var.IDOK = False Then
                End
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Trial_data begins with the start date as year, month and day digits (4, 2 and 2). The trial
    ''' ends 30 days after that day's midnight.
    ''' </summary>
    Private Sub Check_FreeCod(ByVal Trial_data As String)

        Try
            Dim DatumDay As String
            Dim DatumMonth As String
            Dim DatumYear As String
            Dim lTemp As Date

            DatumYear = Mid$(Trial_data, 1, 4)
            DatumMonth = Mid$(Trial_data, 5, 2)
            DatumDay = Mid$(Trial_data, 7, 2)


            ' Starting from the default Date (1 January of year 1, midnight), adding year - 1
            ' years, month - 1 months and day - 1 days lands on the encoded date. For example,
            ' month "03" adds two months to January, giving March.
            lTemp = lTemp.AddYears(CInt(DatumYear) - 1)
            lTemp = lTemp.AddMonths(CInt(DatumMonth) - 1)
            lTemp = lTemp.AddDays(CDbl(CInt(DatumDay) - 1))

            Dim DateEnd As Date
            DateEnd = DateAdd(DateInterval.Day, 30, lTemp)

            ' After the end, or before the start, the key is reset to "00000" and the label shows
            ' 0 days. If Now equals DateEnd exactly, neither branch runs and the label keeps its
            ' previous text.
            If Now > DateEnd Then
                Trial = False
                HW4.IniFile.StrLiscense.lLiscenseKey = "00000"
                lblHW4_Type.Text = "Trial   " + HW4.Var.INI.ReadLanguageFile("[HW4.frmLiscense]", "000205") + " 0"
                'Ende gekommen oder zurückgestellt
            ElseIf Now < DateEnd Then
                If Now < lTemp Then
                    Trial = False
                    HW4.IniFile.StrLiscense.lLiscenseKey = "00000"
                    lblHW4_Type.Text = "Trial   " + HW4.Var.INI.ReadLanguageFile("[HW4.frmLiscense]", "000205") + " 0"
                Else
                    ' While the trial runs, the label shows the day count DateDiff gives from Now
                    ' to DateEnd.
                    lblHW4_Type.Text = "Trial   " + HW4.Var.INI.ReadLanguageFile("[HW4.frmLiscense]", "000205") + " " & DateDiff(DateInterval.Day, Now, DateEnd)
                End If
            End If
        Catch ex As Exception
            ' A code whose date digits cannot be converted clears the trial flag and is logged
            ' without changing the label.
            Trial = False
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Button1 retries the ID check. The form closes only when the check succeeds; otherwise
    ''' CheckID has already shown the ID dialog.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            CheckID()
            If HW4.IniFile.StrLiscense.ByLiscenseID = 0 Then
                CkBx1.Visible = False
            Else
                CkBx1.Visible = True
            End If
            If HW4.Var.IDOK Then Me.Close()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            ' The calculator form is shown modally, so this form waits until it is closed.
            Dim frm1 As New frmCalc
            frm1.ShowDialog()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' The about form is shown modally and disposed as soon as it closes.
            Dim frm1 As New frmabout
            frm1.ShowDialog()
            frm1.Dispose()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Try

            ' After the ID dialog the licence may have changed, so the label, warning and
            ' auto-continue box are rebuilt from the current ID, as in Set_Userinterface.
            Dim frm1 As New frmHW4_ID
            frm1.ShowDialog()
            If IINet Then
                IINet = False
                Me.SendToBack()
            End If
            lblHW4_Type.Text = ""
            If HW4.IniFile.StrLiscense.ByLiscenseID = 1 Then lblHW4_Type.Text = "Supervisor"
            If HW4.IniFile.StrLiscense.ByLiscenseID = 5 Then
                '	Trial   *	PTH141-3
                Check_FreeCod(HW4.IniFile.StrLiscense.lLiscenseSNR)
            End If
            If HW4.IniFile.StrLiscense.ByLiscenseID = 20 Then lblHW4_Type.Text = "Lite"
            If HW4.IniFile.StrLiscense.ByLiscenseID = 24 Then lblHW4_Type.Text = "Edition"
            If HW4.IniFile.StrLiscense.ByLiscenseID = 64 Then lblHW4_Type.Text = "Professional"
            If HW4.IniFile.StrLiscense.ByLiscenseID = 86 Then lblHW4_Type.Text = "Professional AW Quick"
            If HW4.IniFile.StrLiscense.ByLiscenseID = 88 Then lblHW4_Type.Text = "Professional OPC"
            If HW4.IniFile.StrLiscense.ByLiscenseID = 90 Then lblHW4_Type.Text = "OEM Edition"
            If HW4.IniFile.StrLiscense.ByLiscenseID = 98 Then lblHW4_Type.Text = "Production EX"
            If HW4.IniFile.StrLiscense.ByLiscenseID = 99 Then lblHW4_Type.Text = "Production"
            If HW4.IniFile.StrLiscense.ByLiscenseID = 12 Then
                If HW4.Var.HW4IsValidated() Then
                    lblHW4_Type.Text = "Validated"
                Else
                    lblHW4_Type.ForeColor = Color.Red
                    lblHW4_Type.Text = "not Validated"
                End If
            End If
            If HW4.IniFile.StrLiscense.ByLiscenseID = 99 Or HW4.IniFile.StrLiscense.ByLiscenseID = 98 Or HW4.IniFile.StrLiscense.ByLiscenseID = 1 Then
                LblWarning.Visible = True
            Else
                LblWarning.Visible = False
            End If
            If HW4.IniFile.StrLiscense.ByLiscenseID = 0 Then
                CkBx1.Visible = False
            Else
                CkBx1.Visible = True
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
      
    End Sub

  
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Try
            ' Opens the help document for the start-form category.
            Hw4Help.ShowDocument(Hw4Help.Category.HW4_StartForm)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' The running status is written as False first, because End stops the program at once.
        HW4.Var.INI.UpdateHW4RunningStatus(False)
        End
    End Sub
End Class
