' Event handlers for an options form: graph controls that grow while hovered, colour pickers, a
' logo background for two preview panels, per-box text input routed through NumOnlyChange, an
' interval picker held to five-second steps, tab access gated by the licence ID, and a link that
' opens the user event file. Every handler wraps its body in Try and passes the exception message
' and stack trace to Event_Logg, so no exception escapes to the form. The handlers share state:
' ColorDialog1 for every colour choice, meOldTab for the last allowed tab, one string field per
' text box, and ij for the last accepted interval.
Imports System.IO
Imports System.net
Imports System.Security.Permissions

Partial Public Class frmExtraMain
    Inherits System.Windows.Forms.Form

#Region " Protected "


#Region "Graphic"
    ''' <summary>
    ''' Mouse enter adds 6 to the height, and the matching leave handler takes 6 away, so an
    ''' enter/leave pair returns the control to its starting height.
    ''' </summary>
    Private Sub Graph10_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph10.MouseEnter
        Try
            Graph10.Height = Graph10.Height + 6
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Each MouseLeave handler in this region reverses its MouseEnter partner by 6, but only while
    ''' the height is above 6.
    ''' </summary>
    Private Sub Graph11_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph11.MouseLeave
        Try
            ' The guard keeps the height from reaching zero or below: a height of 7 shrinks to 1,
            ' but a height of 6 or less is left as it is.
            If Graph11.Height > 6 Then
                Graph11.Height = Graph11.Height - 6
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph11_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph11.MouseEnter
        Try
            Graph11.Height = Graph11.Height + 6
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph12_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph12.MouseLeave
        Try
            If Graph12.Height > 6 Then
                Graph12.Height = Graph12.Height - 6
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph12_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph12.MouseEnter
        Try
            Graph12.Height = Graph12.Height + 6
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph13_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph13.MouseLeave
        Try
            If Graph13.Height > 6 Then
                Graph13.Height = Graph13.Height - 6
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph13_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph13.MouseEnter
        Try
            Graph13.Height = Graph13.Height + 6
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph14_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph14.MouseLeave
        Try
            If Graph14.Height > 6 Then
                Graph14.Height = Graph14.Height - 6
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph14_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph14.MouseEnter
        Try
            Graph14.Height = Graph14.Height + 6
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph15_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph15.MouseLeave
        Try
            If Graph15.Height > 6 Then
                Graph15.Height = Graph15.Height - 6
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph15_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph15.MouseEnter
        Try
            Graph15.Height = Graph15.Height + 6
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph16_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph16.MouseLeave
        Try
            If Graph16.Height > 6 Then
                Graph16.Height = Graph16.Height - 6
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph16_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph16.MouseEnter
        Try
            Graph16.Height = Graph16.Height + 6
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph17_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph17.MouseLeave
        Try
            If Graph17.Height > 6 Then
                Graph17.Height = Graph17.Height - 6
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph17_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph17.MouseEnter
        Try
            Graph17.Height = Graph17.Height + 6
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph18_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph18.MouseLeave
        Try
            If Graph18.Height > 6 Then
                Graph18.Height = Graph18.Height - 6
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph18_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph18.MouseEnter
        Try
            Graph18.Height = Graph18.Height + 6
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph19_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph19.MouseLeave
        Try
            If Graph19.Height > 6 Then
                Graph19.Height = Graph19.Height - 6
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph19_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph19.MouseEnter
        Try
            Graph19.Height = Graph19.Height + 6
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph20_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph20.MouseLeave
        Try
            If Graph20.Height > 6 Then
                Graph20.Height = Graph20.Height - 6
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph20_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph20.MouseEnter
        Try
            Graph20.Height = Graph20.Height + 6
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph21_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph21.MouseLeave
        Try
            If Graph21.Height > 6 Then
                Graph21.Height = Graph21.Height - 6
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph21_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph21.MouseEnter
        Try
            Graph21.Height = Graph21.Height + 6
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph22_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph22.MouseLeave
        Try
            If Graph22.Height > 6 Then
                Graph22.Height = Graph22.Height - 6
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph22_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph22.MouseEnter
        Try
            Graph22.Height = Graph22.Height + 6
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph23_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph23.MouseLeave
        Try
            If Graph23.Height > 6 Then
                Graph23.Height = Graph23.Height - 6
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph23_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph23.MouseEnter
        Try
            Graph23.Height = Graph23.Height + 6
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Graph24_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph24.MouseLeave
        Try
            If Graph24.Height > 6 Then
                Graph24.Height = Graph24.Height - 6
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Same grow-by-6 step as the other MouseEnter handlers, applied to Graph24.
    ''' </summary>
    Private Sub Graph24_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Graph24.MouseEnter
        Try
            Graph24.Height = Graph24.Height + 6
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' The colour link for the input panel opens the shared ColorDialog1 and writes the choice back
    ''' to PnlIn.
    ''' </summary>
    Private Sub LLblNewColorIn_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLblNewColorIn.LinkClicked
        Try
            ' The dialog is preset with the panel's current colour, so it opens on that colour and
            ' Cancel leaves the panel unchanged.
            ColorDialog1.Color = PnlIn.BackColor
            If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.PnlIn.BackColor = ColorDialog1.Color
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub LLblNewColorOut_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLblNewColorOut.LinkClicked
        Try
            ColorDialog1.Color = PnlOut.BackColor
            If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.PnlOut.BackColor = ColorDialog1.Color
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Toggling any of the three check boxes re-runs this handler, but only CkBxPic.Checked decides
    ''' the outcome, so changing the other two boxes just reapplies the current picture or plain
    ''' state.
    ''' </summary>
    Private Sub CkBxPic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CkBxPic.CheckedChanged, cbScaleAuto.CheckedChanged, cbCombineCharts.CheckedChanged
        Try
            If CkBxPic.Checked = True Then
                'resize picture
                Dim bmp As Bitmap = New Bitmap(220, 116, Imaging.PixelFormat.Format32bppPArgb)
                Dim grahics_1 As Graphics = Graphics.FromImage(bmp)
                ' The Using block disposes the loaded file image right after drawing, which
                ' releases the lock that Image.FromFile holds on the file; a missing or unreadable
                ' file throws here and is logged.
                Using Img As System.Drawing.Image = System.Drawing.Image.FromFile(Var.AppDirectory & "/picture/Wlogo1.bmp")
                    grahics_1.DrawImage(Img, _
                                        New Rectangle(0, 0, 220, 116))
                End Using
                ' The bitmap stays in use as the panel background, so only the Graphics object is
                ' disposed after this assignment.
                PnlIn.BackgroundImage = bmp
                grahics_1.Dispose()
                ' If this second load fails, PnlIn already shows the logo while PnlOut and the
                ' colour links keep their earlier state.
                Dim bmp1 As Bitmap = New Bitmap(336, 176, Imaging.PixelFormat.Format32bppPArgb)
                Dim grahics_2 As Graphics = Graphics.FromImage(bmp1)
                Using Img As System.Drawing.Image = System.Drawing.Image.FromFile(Var.AppDirectory & "/picture/Wlogo1.bmp")
                    grahics_2.DrawImage(Img, _
                                        New Rectangle(0, 0, 336, 176))
                End Using
                PnlOut.BackgroundImage = bmp1
                grahics_2.Dispose()
                ' While the logo is shown, the two colour links are hidden; the Else branch shows
                ' them again.
                LLblNewColorIn.Visible = False
                LLblNewColorOut.Visible = False
            Else
                ' With the picture off, both panels copy the tab control's background image
                ' instead of keeping the scaled logo.
                PnlIn.BackgroundImage = TabControl1.BackgroundImage
                PnlOut.BackgroundImage = TabControl1.BackgroundImage
                LLblNewColorIn.Visible = True
                LLblNewColorOut.Visible = True
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' String state that is passed to NumOnlyChange for tbBuffDays on every change; each text box
    ''' has its own field, so the boxes do not share state.
    ''' </summary>
    Private ig As String

    Private Sub tbBuffDays_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBuffDays.TextChanged
        Try
            ' The two False flags differ from the True, True passed for TxtBxKonstPres, so
            ' NumOnlyChange treats this box differently.
            NumOnlyChange(tbBuffDays, ig, False, False)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' State passed to NumOnlyChange for tbBuffHours, kept apart from the day and minute boxes.
    ''' </summary>
    Private ih As String

    Private Sub tbBuffHours_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBuffHours.TextChanged
        Try
            NumOnlyChange(tbBuffHours, ih, False, False)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' State passed to NumOnlyChange for tbBuffMinutes.
    ''' </summary>
    Private ii As String

    Private Sub tbBuffMinutes_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBuffMinutes.TextChanged
        Try
            NumOnlyChange(tbBuffMinutes, ii, False, False)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The last interval value whose seconds were a multiple of 5; it is the reference for step
    ''' direction and the value restored on a rejected entry.
    ''' </summary>
    Private ij As Date
    ''' <summary>
    ''' Holds the picker to five-second steps. Each assignment to dtpIntervall.Value raises this
    ''' event again, so a snapped value is re-checked and stored in ij by the nested call before the
    ''' outer call goes on.
    ''' </summary>
    Private Sub dtpIntervall_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpIntervall.ValueChanged
        Try
            ' Values with seconds already a multiple of 5 are accepted as they are; any other
            ' value is treated as a one-second spin or as an invalid entry.
            If dtpIntervall.Value.Second Mod 5 > 0 Then
                ' A one-step spin up is widened to five seconds. Example: ij at 10 s and the user
                ' spins to 11; 11 = 10 + 1, so 4 is added to give 15, and the nested call stores
                ' 15 in ij.
                If dtpIntervall.Value.Second = ij.Second + 1 Then
                    dtpIntervall.Value = dtpIntervall.Value.AddSeconds(4)
                ElseIf dtpIntervall.Value.Second = ij.Second - 1 Then
                    ' A one-step spin down is widened the same way. Example: ij at 10 s, the user
                    ' spins to 9, and subtracting 4 gives 5.
                    dtpIntervall.Value = dtpIntervall.Value.AddSeconds(-4)
                ElseIf dtpIntervall.Value.Second = 59 And ij.Second = 0 Then
                    ' Covers a down spin that wraps the seconds field: from 0 s to 59 s,
                    ' subtracting 4 gives 55, a multiple of 5.
                    dtpIntervall.Value = dtpIntervall.Value.AddSeconds(-4)
                Else
                    ' Any other jump, such as a typed 13 when ij is at 10, is rejected by
                    ' restoring the last accepted value.
                    dtpIntervall.Value = ij
                End If
            Else
                ' Only values on a five-second boundary become the new reference.
                ij = dtpIntervall.Value
            End If
            ' A time of day below 5 seconds is replaced by ij plus 5 seconds. Example: stepping
            ' down from 00:00:05 reaches 00:00:04, snaps to 00:00:00, and the nested call then
            ' stores 00:00:00 in ij and lifts the value to 00:00:05, which is stored in turn.
            If dtpIntervall.Value.Second + dtpIntervall.Value.Minute * 60 _
               + dtpIntervall.Value.Hour * 3600 < 5 Then dtpIntervall.Value = ij.AddSeconds(5)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' State passed to NumOnlyChange for TxtBxKonstPres.
    ''' </summary>
    Private ik As String
    Private Sub TxtBxKonstPres_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtBxKonstPres.TextChanged
        Try
            ' This box is the one whose NumOnlyChange call gets both flags set to True.
            NumOnlyChange(TxtBxKonstPres, ik, True, True)
            ' Once the text is 8 or more characters long, focus is put back on this box; Len
            ' returns 0 for Nothing, so empty text never triggers it.
            If Len(TxtBxKonstPres.Text) >= 8 Then TxtBxKonstPres.Focus()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' There are two state fields because one handler serves two font boxes; il belongs to
    ''' TxSingleFont and ilGroup to TxGroupFont.
    ''' </summary>
    Private il As String
    Private ilGroup As String

    ''' <summary>
    ''' The sender is compared by reference to decide which box and which state field go to
    ''' NumOnlyChange; any sender other than TxGroupFont is treated as TxSingleFont.
    ''' </summary>
    Private Sub TxBFont_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxSingleFont.TextChanged, TxGroupFont.TextChanged
        Try
            If sender Is TxGroupFont Then NumOnlyChange(TxGroupFont, ilGroup, False, False) Else NumOnlyChange(TxSingleFont, il, False, False)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub cmbUnitHumidity_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUnitHumidity.SelectedIndexChanged
        Try
            ' Index 1 hides the result label; every other index, including -1 when nothing is
            ' selected, shows it.
            If cmbUnitHumidity.SelectedIndex = 1 Then
                lbl1kUnitH_result.Visible = False
            Else
                lbl1kUnitH_result.Visible = True
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Blocks tabs 5, 6 and 7 when the licence ID is 24 by showing a language-file message and
    ''' switching back to meOldTab.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            If TabControl1.SelectedIndex = 5 Then
                ' The same licence check is repeated for each blocked tab. Tabs 6 and 7 also clear
                ' three check boxes before the message.
                If IniFile.StrLiscense.ByLiscenseID = 24 Then
                    MsgBox(Var.INI.ReadLanguageFile("[Error.Message]", "000011"))
                    ' Setting SelectedIndex raises this event again. The nested call records the
                    ' restored index in meOldTab, and the outer call then continues its checks
                    ' with that restored index.
                    TabControl1.SelectedIndex = meOldTab
                End If
            End If

            If TabControl1.SelectedIndex = 6 Then
                If IniFile.StrLiscense.ByLiscenseID = 24 Then
                    ' The three check boxes are cleared before switching back, so their
                    ' CheckedChanged handlers run while the blocked tab is still selected.
                    CkBxElSign.Checked = False
                    CkBxUserSing.Checked = False
                    CkBP.Checked = False
                    MsgBox(Var.INI.ReadLanguageFile("[Error.Message]", "000011"))
                    TabControl1.SelectedIndex = meOldTab
                End If
            End If
            If TabControl1.SelectedIndex = 7 Then
                If IniFile.StrLiscense.ByLiscenseID = 24 Then
                    CkBxElSign.Checked = False
                    CkBxUserSing.Checked = False
                    CkBP.Checked = False
                    MsgBox(Var.INI.ReadLanguageFile("[Error.Message]", "000011"))
                    TabControl1.SelectedIndex = meOldTab
                End If
            End If
            ' Only an index that passed the checks is stored. CByte throws OverflowException for
            ' -1 (no tab selected), and the Catch logs it, leaving meOldTab unchanged.
            meOldTab = CByte(TabControl1.SelectedIndex)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#Region "Colors"
    ''' <summary>
    ''' The link and a click on the colour label itself run the same steps on LblColor, so either
    ''' one changes the same colour.
    ''' </summary>
    Private Sub LLblColor_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLblColor.LinkClicked
        Try
            ' Presetting the shared dialog matters because ColorDialog1 is reused by every colour
            ' picker; without it, the dialog would open on whatever colour was chosen last
            ' elsewhere.
            ColorDialog1.Color = LblColor.BackColor
            If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.LblColor.BackColor = ColorDialog1.Color
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Clicking the swatch label acts the same as clicking its link.
    ''' </summary>
    Private Sub LblColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LblColor.Click
        Try
            ColorDialog1.Color = LblColor.BackColor
            If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.LblColor.BackColor = ColorDialog1.Color
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Changes LblSelect's colour the same way, through the shared dialog; LLblSelect_LinkClicked
    ''' does the same.
    ''' </summary>
    Private Sub LblSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblSelect.Click
        Try
            ColorDialog1.Color = LblSelect.BackColor
            If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.LblSelect.BackColor = ColorDialog1.Color
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The link version of LblSelect_Click; both write to LblSelect.BackColor.
    ''' </summary>
    Private Sub LLblSelect_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLblSelect.LinkClicked
        Try
            ColorDialog1.Color = LblSelect.BackColor
            If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.LblSelect.BackColor = ColorDialog1.Color
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Changes lblRoller's colour; LLblRoller_LinkClicked runs the same steps.
    ''' </summary>
    Private Sub lblRoller_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRoller.Click
        Try
            ColorDialog1.Color = lblRoller.BackColor
            If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                lblRoller.BackColor = ColorDialog1.Color
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' The link version of lblRoller_Click.
    ''' </summary>
    Private Sub LLblRoller_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLblRoller.LinkClicked
        Try
            ColorDialog1.Color = lblRoller.BackColor
            If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                lblRoller.BackColor = ColorDialog1.Color
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Opens the user event viewer only if the event file for the current year exists; otherwise it
    ''' shows a language-file message.
    ''' </summary>
    Private Sub LLblOpenEVT_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLblOpenEVT.LinkClicked
        Try
            ' The path joins the configured folder, a backslash, HW4USER_, the year padded to four
            ' digits by the "0000" format, and .evt, so only the current year's file is checked.
            Dim FileName As String = IniFile.StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" & Format(Now.Year, "0000") & ".evt"
            Dim info_evt As New FileInfo(FileName)
            ' FileInfo.Exists returns False for a missing file instead of throwing, so a missing
            ' file goes to the message branch rather than the Catch.
            If info_evt.Exists = True Then
                ' Each click creates and shows a new frmEvent instance.
                Dim ptr_Show As New frmEvent()
                ptr_Show.Visible = True
                ' The form is made visible before ShowUserEvents is called with the start time
                ' read through Var.INI.
                ptr_Show.ShowUserEvents(Var.INI.GetHW4StartTime())
            Else
                ' The message text comes from the "[form.optionHW4]" section of the language file.
                MsgBox(Var.INI.ReadLanguageFile("[form.optionHW4]", "000318"))
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


#End Region
End Class
