' Shows a license registration dialog that loads its captions from the language file and its
' fields from the shared StrLiscense record. Key and text-change handlers keep the three
' license-number boxes to digits and move focus on when a box reaches its fixed width or Return is
' pressed, while the free-text boxes drop control and non-ASCII characters. Clicking Next checks
' the code with Generate_HW4Code and applies length and '@' checks, painting failing boxes red.
' Only when every check passes does it write the values back into StrLiscense, StrUser and
' StrHW4Set, optionally open an online registration URL, save the INI file and close. Moving the
' mouse over a box clears its red highlight.
Option Strict Off
Option Explicit On

Imports System.Math

Public Class frmHW4_ID
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load only delegates to setfrmHW4_ID, so any failure while filling the form is logged instead
    ''' of propagating out of the Load event.
    ''' </summary>
    Private Sub HW4_ID_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call setfrmHW4_ID()
        Catch ex As System.Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Seeds captions and boxes from shared state; each Text assignment to a numeric box raises its
    ''' TextChanged handler, so a full-width value already triggers the focus jump during loading.
    ''' </summary>
    Private Sub setfrmHW4_ID()
        Try

            Me.Text = INI.ReadLanguageFile("[HW4.frmLiscense]", "000000")
            Me.lblMain.Text = INI.ReadLanguageFile("[HW4.frmLiscense]", "000010")
            Me.lblMain2.Text = INI.ReadLanguageFile("[HW4.frmLiscense]", "000030")

            Me.lblID.Text = INI.ReadLanguageFile("[HW4.frmLiscense]", "000020")
            Me.lblName.Text = INI.ReadLanguageFile("[HW4.frmLiscense]", "000040")
            Me.LblCompany.Text = INI.ReadLanguageFile("[HW4.frmLiscense]", "000050")
            Me.lblTown.Text = INI.ReadLanguageFile("[HW4.frmLiscense]", "000060")
            Me.lblCountry.Text = INI.ReadLanguageFile("[HW4.frmLiscense]", "000070")
            Me.lblTel.Text = INI.ReadLanguageFile("[HW4.frmLiscense]", "000080")
            Me.lblMail.Text = INI.ReadLanguageFile("[HW4.frmLiscense]", "000090")
            Me.btnNext.Text = INI.ReadLanguageFile("[HW4.frmLiscense]", "000110")
            Me.btnCancel.Text = INI.ReadLanguageFile("[HW4.frmLiscense]", "000120")
            Me.btnHelp.Text = INI.ReadLanguageFile("[HW4.frmLiscense]", "000130")
            Me.LLZ.Text = (INI.ReadLanguageFile("[Made.by]", "000002"))


            ' Numbers are zero-padded to the widths the TextChanged handlers test: ID 7 becomes
            ' "07", serial 1234 becomes "00001234", key 42 becomes "00042".
            Me.txtId.Text = Format(StrLiscense.ByLiscenseID, "00")
            Me.txtSnr.Text = Format(StrLiscense.lLiscenseSNR, "00000000")
            Me.txtKey.Text = Format(StrLiscense.lLiscenseKey, "00000")
            Me.txtName.Text = StrLiscense.sLiscenseUser
            Me.txtcompany.Text = StrLiscense.sLiscenseCompany
            Me.txtTown.Text = StrLiscense.sLiscenseTown
            Me.txtCountry.Text = StrLiscense.sLiscenseCountry
            Me.txtTel.Text = StrLiscense.sLiscenseTel
            Me.txtMail.Text = StrLiscense.sLiscenseEmail
            ' Two characters matches the length at which txtId_TextChanged hands focus to the
            ' serial box.
            Me.txtId.MaxLength = 2
            ' Panel2 is shown only for OEM setups; there the online-registration box is hidden and
            ' unchecked, which also keeps btnNext_Click from building the registration URL.
            Me.Panel2.Visible = StrHW4Set.OEM
            If StrHW4Set.OEM = False Then
                Me.CkBOnlineReg.Text = INI.ReadLanguageFile("[HW4.frmLiscense]", "000100")
            Else
                Me.CkBOnlineReg.Visible = False
                Me.CkBOnlineReg.Checked = False
            End If

        Catch ex As System.Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' mstrNum1 is Static, so it keeps its value across events for this box only; each numeric box
    ''' has its own buffer passed to NumOnlyChange.
    ''' </summary>
    Private Sub txtId_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtId.TextChanged
        Static mstrNum1 As String
        Try
            Call NumOnlyChange(txtId, mstrNum1, 0, 0)
            If Len(txtId.Text) >= 2 Then
                txtSnr.Focus()
            End If
        Catch ex As System.Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub txtId_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtId.KeyPress
        Try

            ' Return moves on and leaves before the digit filter, so NumOnlyKeyPress never sees
            ' it.
            If Asc(eventArgs.KeyChar) = System.Windows.Forms.Keys.Return Then
                txtSnr.Focus()
                Exit Sub
            End If
            ' KeyAscii is passed so NumOnlyKeyPress can set it to zero; a zero result becomes
            ' Handled = True, which keeps the character out of the box.
            Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
            Call NumOnlyKeyPress(txtId, KeyAscii, 0, 0)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As System.Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub txtSnr_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSnr.TextChanged
        Static mstrNum2 As String
        Try
            ' Same scheme as the ID box but with 1 as the last argument; eight characters, the
            ' width of the "00000000" format, moves focus to the key.
            Call NumOnlyChange(txtSnr, mstrNum2, 0, 1)
            If Len(txtSnr.Text) >= 8 Then
                txtKey.Focus()
            End If
        Catch ex As System.Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub txtsnr_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSnr.KeyPress
        Try
            ' Return jumps to the key box; other keys pass the same filter with the same flags as
            ' the serial's TextChanged call.
            If Asc(eventArgs.KeyChar) = System.Windows.Forms.Keys.Return Then
                txtKey.Focus()
                Exit Sub
            End If
            Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
            Call NumOnlyKeyPress(txtSnr, KeyAscii, 0, 1)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As System.Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub txtKey_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKey.TextChanged
        Static mstrNum3 As String
        Try
            ' Five characters, the width of the "00000" format, hands focus to the name box.
            Call NumOnlyChange(txtKey, mstrNum3, 0, 0)
            If Len(txtKey.Text) >= 5 Then
                txtName.Focus()
            End If
        Catch ex As System.Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub txtkey_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtKey.KeyPress
        Try
            If Asc(eventArgs.KeyChar) = System.Windows.Forms.Keys.Return Then
                txtName.Focus()
                Exit Sub
            End If
            Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
            Call NumOnlyKeyPress(txtKey, KeyAscii, 0, 0)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As System.Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub txtName_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
        Try
            ' Only moves focus here; the character filter for this box is in txtName_KeyDown,
            ' which handles the same KeyPress event.
            If Asc(eventArgs.KeyChar) = System.Windows.Forms.Keys.Return Then
                txtcompany.Focus()
            End If
        Catch ex As System.Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub txtcompany_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtcompany.KeyPress
        Try
            If Asc(eventArgs.KeyChar) = System.Windows.Forms.Keys.Return Then
                txtTown.Focus()
            End If
            ' And binds tighter than Or, so this reads (c < 32 And c <> 8) Or c > 127: backspace
            ' passes, other control characters and anything above 127 are rejected. Return (13) is
            ' below 32, so it is swallowed after focus has moved.
            If eventArgs.KeyChar < Chr(32) And eventArgs.KeyChar <> Chr(8) _
    Or eventArgs.KeyChar > Chr(127) Then
                eventArgs.Handled = True
            End If
        Catch ex As System.Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub txtTown_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTown.KeyPress
        Try
            If Asc(eventArgs.KeyChar) = System.Windows.Forms.Keys.Return Then
                txtCountry.Focus()
            End If
            If eventArgs.KeyChar < Chr(32) And eventArgs.KeyChar <> Chr(8) _
    Or eventArgs.KeyChar > Chr(127) Then
                eventArgs.Handled = True
            End If
        Catch ex As System.Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub txtCountry_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCountry.KeyPress
        Try
            If Asc(eventArgs.KeyChar) = System.Windows.Forms.Keys.Return Then
                txtTel.Focus()
            End If
            If eventArgs.KeyChar < Chr(32) And eventArgs.KeyChar <> Chr(8) _
     Or eventArgs.KeyChar > Chr(127) Then
                eventArgs.Handled = True
            End If
        Catch ex As System.Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub txtTel_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTel.KeyPress
        Try
            ' Return exits early; other keys face both the numeric filter (flags 1, 1) and the
            ' ASCII filter, and either one can reject the key.
            If Asc(eventArgs.KeyChar) = System.Windows.Forms.Keys.Return Then
                txtMail.Focus()
                Exit Sub
            End If
            Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
            Call NumOnlyKeyPress(txtId, KeyAscii, 1, 1)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
            If eventArgs.KeyChar < Chr(32) And eventArgs.KeyChar <> Chr(8) _
     Or eventArgs.KeyChar > Chr(127) Then
                eventArgs.Handled = True
            End If
        Catch ex As System.Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub txtMail_TextKeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMail.KeyPress
        Try
            ' Return moves focus to Next; the same ASCII filter as the other text boxes follows.
            If Asc(eventArgs.KeyChar) = System.Windows.Forms.Keys.Return Then
                btnNext.Focus()
            End If
            If eventArgs.KeyChar < Chr(32) And eventArgs.KeyChar <> Chr(8) _
      Or eventArgs.KeyChar > Chr(127) Then
                eventArgs.Handled = True
            End If
        Catch ex As System.Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' ok starts True and any failing check clears it; all checks still run, so every bad box is
    ''' painted red in one click, and nothing is stored unless ok survives.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim i As Integer
        Dim ok As Boolean = True
        Try

            ' prüfe ID
            If Generate_HW4Code(txtId.Text.Trim + txtSnr.Text.Trim, txtKey.Text.Trim) = True Then
                ' Generate_HW4Code gets ID and serial joined, e.g. "07" + "00001234" =
                ' "0700001234", plus the key. If it accepts them and the ID is "05" with a serial
                ' differing from the stored one, iEvaluationCount rises; at 3 the boxes turn red
                ' and saving is blocked. And does not short-circuit, so CDbl runs for every ID,
                ' and an empty serial throws into the Catch.
                If txtId.Text.Trim = "05" And CDbl(txtSnr.Text.Trim) <> StrLiscense.lLiscenseSNR Then
                    StrLiscense.iEvaluationCount += 1
                    If StrLiscense.iEvaluationCount >= 3 Then
                        MsgBox(INI.ReadLanguageFile("[HW4.frmLiscense]", "000206"))
                        Me.txtId.BackColor = Color.Red
                        Me.txtSnr.BackColor = Color.Red
                        Me.txtKey.BackColor = Color.Red
                        ok = False
                    Else
                        Me.txtId.BackColor = Color.White
                        Me.txtSnr.BackColor = Color.White
                        Me.txtKey.BackColor = Color.White
                    End If
                Else
                    Me.txtId.BackColor = Color.White
                    Me.txtSnr.BackColor = Color.White
                    Me.txtKey.BackColor = Color.White
                End If
            Else
                ' A rejected code marks all three license boxes red; the mouse-move handlers clear
                ' each again.
                Me.txtId.BackColor = Color.Red
                Me.txtSnr.BackColor = Color.Red
                Me.txtKey.BackColor = Color.Red
                ok = False
            End If

            ' Name Firma Telemail prüfen

            Me.txtName.BackColor = Color.White
            ' Highlights are reset before re-checking so a box fixed since the last click loses
            ' its red; town and telephone are not checked.
            Me.txtcompany.BackColor = Color.White
            Me.txtCountry.BackColor = Color.White
            Me.txtMail.BackColor = Color.White

            ' Name, company and country need at least two characters; an empty box has Len 0 and
            ' fails.
            If Len(txtName.Text) < 2 Then
                Me.txtName.BackColor = Color.Red
                ok = False
            End If
            If Len(Me.txtcompany.Text) < 2 Then
                Me.txtcompany.BackColor = Color.Red
                ok = False
            End If
            If Len(Me.txtCountry.Text) < 2 Then
                Me.txtCountry.BackColor = Color.Red
                ok = False
            End If
            ' Mail is optional: an empty box passes, while a non-empty one needs an '@' somewhere,
            ' e.g. "a@b" passes at i = 2 and "ab" fails.
            If Len(Me.txtMail.Text) > 0 Then
                Dim ff As Boolean = False
                For i = 1 To Len(Me.txtMail.Text)
                    If InStr("@", Mid(Me.txtMail.Text, i, 1)) = 1 Then
                        ff = True
                        Exit For
                    End If
                Next
                If ff = False Then
                    Me.txtMail.BackColor = Color.Red
                    ok = False
                End If
            End If


            If ok = True Then
                ' CByte and CLng parse the boxes, so ID "07" is stored as 7 and re-padded on the
                ' next load.
                StrLiscense.ByLiscenseID = CByte(Me.txtId.Text)
                StrLiscense.lLiscenseSNR = CLng(Me.txtSnr.Text)
                StrLiscense.lLiscenseKey = CLng(Me.txtKey.Text)
                StrLiscense.sLiscenseUser = Me.txtName.Text
                StrLiscense.sLiscenseCompany = Me.txtcompany.Text
                StrLiscense.sLiscenseTown = Me.txtTown.Text
                StrLiscense.sLiscenseCountry = Me.txtCountry.Text
                StrLiscense.sLiscenseTel = Me.txtTel.Text
                StrLiscense.sLiscenseEmail = Me.txtMail.Text

                ' On an existing install the first user entry is rebuilt when its name matches the
                ' fixed string: the padded serial as description, flag and save date stored as
                ' strings, rights set from StrUser's upper bound, and lCode recalculated by
                ' CalcPasswordHash.
                If NewInstall = False Then
                    If StrUser(1).sName = "HW4" Then
                        StrUser(1).sBeschreibung = Format(StrLiscense.lLiscenseSNR, "00000000")
                        StrUser(1).bAdministrator = CStr(True)
                        StrUser(1).Userright = Str(UBound(StrUser)).Trim
                        StrUser(1).Savedate = CStr(0)
                        StrUser(1).lCode = CalcPasswordHash(1, "HW4", True)
                    End If
                    With StrHW4Set
                        ' Derived from the user array's upper bound, computed as Long after CLng:
                        ' with UBound 3 it is 3 * 177512 + 12500099 = 13032635.
                        .lassembly = CLng(UBound(StrUser)) * 177512 + 12500099
                        .iUserNr = 0
                    End With
                End If
                ' Runs only when the box is checked and the setup is not OEM. Each '+' in the
                ' phone number becomes "00", e.g. "+12 34" becomes "0012 34", and WebSrt later
                ' turns that into "0012%2034".
                If Me.CkBOnlineReg.Checked = True And StrHW4Set.OEM = False Then
                    Dim a, s As String
                    For i = 1 To Len(Me.txtTel.Text)
                        If Mid(Me.txtTel.Text, i, 1) = "+" Then
                            a = a + "00"
                        Else
                            a = a + Mid(Me.txtTel.Text, i, 1)
                        End If
                    Next
                    ' The base address comes from the language file, and each field is appended as
                    ' an &name=value pair, with free text passed through WebSrt.
                    s = INI.ReadLanguageFile("[HW4URL]", "000004")
                    If s.Length > 0 Then
                        s.Trim()
                    End If
                    s = s + "&SoftName=HW4 " + GetHW4Version()
                    s = s + "&ID1=" + txtId.Text.Trim
                    s = s + "&ID2=" + txtSnr.Text.Trim
                    s = s + "&ID3=" + txtKey.Text.Trim
                    s = s + "&Name=" + WebSrt(txtName.Text)
                    s = s + "&Firma=" + WebSrt(txtcompany.Text)
                    s = s + "&Ort=" + WebSrt(txtTown.Text)
                    s = s + "&Land=" + WebSrt(txtCountry.Text)
                    s = s + "&Telefon=" + WebSrt(a)
                    s = s + "&email=" + WebSrt(txtMail.Text)
                    ' IINet is set before launching; if Process.Start throws, sUpdateHW4 is
                    ' cleared and the handler returns without writing the INI file or closing, so
                    ' the new values stay only in memory.
                    frmUserInterface1.IINet = True
                    Try
                        System.Diagnostics.Process.Start(s)
                    Catch
                        brasatraINFO.sUpdateHW4 = False
                        Exit Sub
                    End Try
                End If


                ' License ID 24 switches off bUserControl and bCeck before saving.
                If StrLiscense.ByLiscenseID = 24 Then
                    StrHW4Set.bUserControl = False
                    StrHW4Set.bCeck = False
                End If
                ' Writing the INI file persists the updated shared structures; the form closes
                ' only on this path, so a failed check leaves it open with its red boxes.
                INI.WriteIniFile()
                Me.Close()
            End If

        Catch ex As System.Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Trims, then replaces each space with %20 and copies every other character unchanged, e.g. "
    ''' Ann Lee " gives "Ann%20Lee". Nothing, or a string of one character or less after trimming,
    ''' returns "", so a one-letter field is sent empty.
    ''' </summary>
    Private Function WebSrt(ByVal StrAlt As String) As String
        Try
            Dim i As Integer
            Dim NewStr As String = ""

            If StrAlt IsNot Nothing Then
                If StrAlt.Length > 1 Then
                    StrAlt = StrAlt.Trim
                End If
                If StrAlt.Length > 1 Then
                    For i = 1 To StrAlt.Length
                        If Mid(StrAlt, i, 1) = " " Then
                            NewStr = NewStr + "%20"
                        Else
                            NewStr = NewStr + Mid(StrAlt, i, 1)
                        End If
                    Next
                End If
            End If
            Return NewStr
        Catch ex As System.Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
            Return ""
        End Try
    End Function

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Try
            ' Opens the registration help topic; a failure is only logged.
            Hw4Help.ShowDocument(Hw4Help.Category.HW4_Registration)
        Catch ex As System.Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Each activation pre-checks online registration when the serial is below 1 or the name is
    ''' empty. CInt throws on an empty serial box, which is logged and skips the name check.
    ''' </summary>
    Private Sub frmHW4_ID_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            If CInt(txtSnr.Text) < 1 Then
                CkBOnlineReg.Checked = True
            End If
            If txtName.Text = "" Then
                CkBOnlineReg.Checked = True
            End If
        Catch ex As System.Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Moving the mouse over a box clears the red set by btnNext_Click; the same pattern follows
    ''' for company, country, ID, serial and key.
    ''' </summary>
    Private Sub txtName_MouveMouse(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtName.MouseMove
        Try
            Me.txtName.BackColor = Color.White
        Catch ex As System.Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub txtcompany_MouveMouse(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtcompany.MouseMove
        Try
            Me.txtcompany.BackColor = Color.White
        Catch ex As System.Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub txtCountry_MouveMouse(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtCountry.MouseMove
        Try
            Me.txtCountry.BackColor = Color.White
        Catch ex As System.Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub txtId_MouveMouse(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtId.MouseMove
        Try
            Me.txtId.BackColor = Color.White
        Catch ex As System.Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub txtSnr_MouveMouse(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSnr.MouseMove
        Try
            Me.txtSnr.BackColor = Color.White
        Catch ex As System.Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Clears only the key box, matching the three license boxes that a rejected code paints red
    ''' together.
    ''' </summary>
    Private Sub txtKey_MouveMouse(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtKey.MouseMove
        Try
            Me.txtKey.BackColor = Color.White
        Catch ex As System.Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' This handles KeyPress, not KeyDown, and runs alongside txtName_KeyPress on the same event;
    ''' it applies the same control and non-ASCII filter.
    ''' </summary>
    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
        Try
            If e.KeyChar < Chr(32) And e.KeyChar <> Chr(8) Or e.KeyChar > Chr(127) Then
                e.Handled = True
            End If
        Catch ex As System.Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub LLZ_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLZ.LinkClicked
        Try
            ' The link label opens the license help topic; a failure is only logged.
            Call Hw4Help.ShowDocument(Hw4Help.Category.HW4_License)
        Catch ex As System.Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
End Class
