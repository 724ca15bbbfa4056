' Drives the adjustment dialog for a unit's probes: humidity, temperature or dew point can be
' corrected against a reference value the user enters. LblVis decides which of the seven probe
' rows can be picked, and the tree selection decides which quantity's group box is active. Timer1
' and Activated keep refreshing the readings through PikData. BtnOK_Click validates the input,
' confirms with the user, waits for and claims the shared COM port through ComportIsUsed, then
' calls Justierung_Start once per checked probe. Justierung_Start fills JusValOld*, JusResult and
' DPtoRH, which makeJusProtokoll may use afterwards.
Imports System.Threading

Partial Public Class frmAdjust
    Inherits MyBaseForm

#Region "Private Function"

    Private Sub LblVis()
        Try
            'checkbox1..7 compulsory
            CkBx1.Checked = False
            ' Every row is first unchecked and hidden, and only those the unit flags allow are
            ' shown again. A probe that becomes hidden therefore cannot stay checked, so
            ' BtnOK_Click never adjusts a row the user cannot see.
            CkBx1.Visible = False
            Lbl1MW1.Visible = False
            Lbl1MW2.Visible = False
            ' F2
            CkBx2.Checked = False
            CkBx2.Visible = False
            Lbl2MW1.Visible = False
            Lbl2MW2.Visible = False
            ' F3
            CkBx3.Checked = False
            CkBx3.Visible = False
            Lbl3MW1.Visible = False
            Lbl3MW2.Visible = False
            ' OF4
            CkBx4.Checked = False
            CkBx4.Visible = False
            Lbl4MW1.Visible = False
            Lbl4MW2.Visible = False
            ' OF5
            CkBx5.Checked = False
            CkBx5.Visible = False
            Lbl5MW1.Visible = False
            Lbl5MW2.Visible = False
            ' OF6
            CkBx6.Checked = False
            CkBx6.Visible = False
            Lbl6MW1.Visible = False
            Lbl6MW2.Visible = False
            ' OF7
            CkBx7.Checked = False
            CkBx7.Visible = False
            Lbl7MW1.Visible = False
            Lbl7MW2.Visible = False

            ' Each bSee* flag of the current unit controls one row as a whole: its checkbox and
            ' both reading labels, MW1 for humidity and MW2 for temperature.
            If StrUnit(INI_Index).bSeeF1FormProgNT = True Then
                CkBx1.Visible = True
                Lbl1MW1.Visible = True
                Lbl1MW2.Visible = True
            End If
            If StrUnit(INI_Index).bSeeF2FormProgNT = True Then
                CkBx2.Visible = True
                Lbl2MW1.Visible = True
                Lbl2MW2.Visible = True
            End If
            If StrUnit(INI_Index).bSeeF3FormProgNT = True Then
                CkBx3.Visible = True
                Lbl3MW1.Visible = True
                Lbl3MW2.Visible = True
            End If
            If StrUnit(INI_Index).bSeeOF4FormProgNT = True Then
                CkBx4.Visible = True
                Lbl4MW1.Visible = True
                Lbl4MW2.Visible = True
            End If
            If StrUnit(INI_Index).bSeeOF5FormProgNT = True Then
                CkBx5.Visible = True
                Lbl5MW1.Visible = True
                Lbl5MW2.Visible = True
            End If
            If StrUnit(INI_Index).bSeeOF6FormProgNT = True Then
                CkBx6.Visible = True
                Lbl6MW1.Visible = True
                Lbl6MW2.Visible = True
            End If
            If StrUnit(INI_Index).bSeeOF7FormProgNT = True Then
                CkBx7.Visible = True
                Lbl7MW1.Visible = True
                Lbl7MW2.Visible = True
            End If


        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Only sets the shared LastFocusTreeView flag when the dialog closes, with no other cleanup;
    ''' failures are logged.
    ''' </summary>
    Private Sub frmAdjust_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            LastFocusTreeView = True
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem650_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem650.Click
        Try
            ' The about box is modal and is disposed as soon as it closes.
            Dim OnObj As New frmabout
            OnObj.ShowDialog()
            OnObj.Dispose()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem610_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem610.Click
        Try
            ' Opens the help document for the Adjust category.
            Hw4Help.ShowDocument(Hw4Help.Category.Adjust)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub MenuItem430_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem430.Click
        Try
            ' Runs LblVis again after the modal frmExtraHW dialog closes, so the probe rows match
            ' the unit flags as they stand at that point.
            Dim objfrmExtraHW As New frmExtraHW
            objfrmExtraHW.ShowDialog()
            LblVis()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub frmAdjust_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' SetAdjust must run before LblVis. Per the TrvProg_AfterSelect summary, SetAdjust sets up
        ' the tree nodes, and LblVis then resets the probe rows.
        SetAdjust()
        LblVis()
    End Sub

    ''' <summary>
    ''' Shows the current readings at once when the dialog comes to the front; Timer1 refreshes them
    ''' every second after that.
    ''' </summary>
    Private Sub frmAdjust_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        PikData()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Each tick calls the same PikData refresh that Activated uses.
        PikData()
    End Sub

    ''' <summary>
    ''' The nodes are humidity, temperature and dew point (SetAdjust); the selected one shows its
    ''' group box, which BtnOK_Click then adjusts.
    ''' </summary>
    Private Sub TrvProg_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TrvProg.AfterSelect
        ' Exactly one group box is shown for node index 0, 1 or 2, and any other index hides all
        ' three. BtnOK_Click and Justierung_Start choose the quantity by checking which box is
        ' visible.
        GroupBoxH.Visible = (e.Node.Index = 0)
        GroupBoxT.Visible = (e.Node.Index = 1)
        GroupBoxDP.Visible = (e.Node.Index = 2)
    End Sub

    ''' <summary>
    ''' BtnOK_Click reads the reference values as numbers: a text that is none is marked.
    ''' </summary>
    Private Sub TxtRefH_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtRefH.TextChanged
        TxtRefH.BackColor = If(TxtRefH.Text = "" OrElse IsNumeric(TxtRefH.Text), Color.LightBlue, Color.Salmon)
    End Sub

    Private Sub TxtRefT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtRefT.TextChanged
        ' Follows the same rule as TxtRefH. An empty text stays light blue because BtnOK_Click
        ' rejects it with its own message.
        TxtRefT.BackColor = If(TxtRefT.Text = "" OrElse IsNumeric(TxtRefT.Text), Color.LightBlue, Color.Salmon)
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' Both BtnCancel and MenuItem120 simply close the form, which raises frmAdjust_Closing.
        Close()
    End Sub

    Private Sub MenuItem120_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem120.Click
        Close()
    End Sub
#End Region

#Region "Button"

    ''' <summary>
    ''' Runs one adjustment pass. For each visible group box it checks the mode, the reference and
    ''' at least one probe, then builds the Nfo confirmation text. Next it clears the old results,
    ''' asks again if any probe is too far from the reference, and waits for and claims the COM
    ''' port. It then adjusts every checked probe, logs one user event for the whole run, may write
    ''' the protocol, and finally blanks the affected reading labels.
    ''' </summary>
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click

        Dim Nfo As String = ""
        Dim bOk As Boolean = False
        Dim bNoAdjust As Boolean = False
        Dim bComClaimed As Boolean = False

        Try

            ' Both buttons stay disabled for the whole run because the port wait and the dew-point
            ' search pump messages with DoEvents. Every Exit Sub below still passes through
            ' Finally, which re-enables them and clears ComportIsUsed only if this run claimed
            ' the port.
            BtnOK.Enabled = False
            BtnCancel.Enabled = False


            ' A zero limit is treated as 5. For a reference of 50, a reading of 53.2 (difference
            ' 3.2) passes, while a reading of 56 (difference 6) sets bNoAdjust, which only adds a
            ' second confirmation and does not block the run.
            If StrHW4Set.iMaxDeltaJus = 0 Then
                StrHW4Set.iMaxDeltaJus = 5
            End If

            ' While DeviceLock is set the run stops here; the buttons are re-enabled in Finally.
            If DeviceLock = True Then
                MsgBox(INI.ReadLanguageFile("[form.Adjust]", "000011"))
                Exit Sub
            End If

            If GroupBoxH.Visible = True Then
                ' Nfo starts with a header line and then gets one line per checked probe, so the
                ' Yes/No box lists exactly the probes that will be adjusted.
                Nfo = INI.ReadLanguageFile("[form.Adjust]", "000003") & " [" & INI.ReadLanguageFile("[form.Adjust]", "000001") & "]" & vbCr
                If RBOffset_H.Checked = False And RBGain_H.Checked = False Then
                    MsgBox(INI.ReadLanguageFile("[form.Adjust]", "000212"), MsgBoxStyle.Information) '"Please select the adjustment mode"
                    Exit Sub
                End If
                If TxtRefH.Text = "" Then
                    MsgBox(INI.ReadLanguageFile("[form.Adjust]", "000213"), MsgBoxStyle.Information) '"Please enter a reference value!"
                    Exit Sub
                End If

                bOk = False
                If CkBx1.Checked = True Then
                    Nfo = Nfo & CkBx1.Text & vbCr
                    bOk = True
                    ' CInt rounds the reference before the comparison, so 45.6 is compared as 46.
                    ' Text that is not a number throws here, and the Catch logs it before any port
                    ' access.
                    If Math.Abs(CInt(TxtRefH.Text) - ValH(0)) > StrHW4Set.iMaxDeltaJus Then bNoAdjust = True
                End If
                If CkBx2.Checked = True Then
                    Nfo = Nfo & CkBx2.Text & vbCr
                    bOk = True
                    If Math.Abs(CInt(TxtRefH.Text) - ValH(1)) > StrHW4Set.iMaxDeltaJus Then bNoAdjust = True
                End If
                If CkBx3.Checked = True Then
                    Nfo = Nfo & CkBx3.Text & vbCr
                    bOk = True
                    If Math.Abs(CInt(TxtRefH.Text) - ValH(2)) > StrHW4Set.iMaxDeltaJus Then bNoAdjust = True
                End If
                If CkBx4.Checked = True Then
                    Nfo = Nfo & CkBx4.Text & vbCr
                    bOk = True
                    If Math.Abs(CInt(TxtRefH.Text) - ValH(3)) > StrHW4Set.iMaxDeltaJus Then bNoAdjust = True
                End If
                If CkBx5.Checked = True Then
                    Nfo = Nfo & CkBx5.Text & vbCr
                    bOk = True
                    If Math.Abs(CInt(TxtRefH.Text) - ValH(4)) > StrHW4Set.iMaxDeltaJus Then bNoAdjust = True
                End If
                If CkBx6.Checked = True Then
                    Nfo = Nfo & CkBx6.Text & vbCr
                    bOk = True
                    If Math.Abs(CInt(TxtRefH.Text) - ValH(5)) > StrHW4Set.iMaxDeltaJus Then bNoAdjust = True
                End If
                If CkBx7.Checked = True Then
                    Nfo = Nfo & CkBx7.Text & vbCr
                    bOk = True
                    If Math.Abs(CInt(TxtRefH.Text) - ValH(6)) > StrHW4Set.iMaxDeltaJus Then bNoAdjust = True
                End If

                ' The run goes ahead only if at least one probe is checked and the user answers
                ' Yes. Otherwise message 000102 is shown or the run stops without one.
                If bOk = True Then
                    If MsgBox(Nfo, MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Exit Sub
                    End If
                Else
                    MsgBox(INI.ReadLanguageFile("[form.Adjust]", "000102"), MsgBoxStyle.Information)
                    Exit Sub
                End If
            End If


            If GroupBoxT.Visible = True Then
                ' For a PT100 option unit, a temperature gain adjustment may not include probes 4
                ' to 7. The check runs before the mode and reference checks, so this message takes
                ' priority.
                If StrMyUnitDB(INI_Index).MyData.OptionType = Command.eOptionType.OPTION_PT100 Then
                    If RBGain_T.Checked = True Then
                        If CkBx4.Checked = True Or CkBx5.Checked = True Or CkBx6.Checked = True Or CkBx7.Checked = True Then
                            MsgBox(INI.ReadLanguageFile("[form.Adjust]", "000129")) 'Gain adjustment of PT100 probes is run at the same time!
                            Exit Sub
                        End If
                    End If
                End If
                Nfo = INI.ReadLanguageFile("[form.Adjust]", "000003") & " [" & INI.ReadLanguageFile("[form.Adjust]", "000002") & "]" & vbCr
                If RBOffset_T.Checked = False And RBGain_T.Checked = False Then
                    MsgBox(INI.ReadLanguageFile("[form.Adjust]", "000212"), MsgBoxStyle.Information) '"Please select the adjustment mode"
                    Exit Sub
                End If
                If TxtRefT.Text = "" Then
                    MsgBox(INI.ReadLanguageFile("[form.Adjust]", "000213"), MsgBoxStyle.Information) '"Please enter a reference value!"
                    Exit Sub
                End If

                bOk = False
                If CkBx1.Checked = True Then
                    Nfo = Nfo & CkBx1.Text & vbCr
                    bOk = True
                    If Math.Abs(CInt(TxtRefT.Text) - ValT(0)) > StrHW4Set.iMaxDeltaJus Then bNoAdjust = True
                End If
                If CkBx2.Checked = True Then
                    Nfo = Nfo & CkBx2.Text & vbCr
                    bOk = True
                    If Math.Abs(CInt(TxtRefT.Text) - ValT(1)) > StrHW4Set.iMaxDeltaJus Then bNoAdjust = True
                End If
                If CkBx3.Checked = True Then
                    Nfo = Nfo & CkBx3.Text & vbCr
                    bOk = True
                    If Math.Abs(CInt(TxtRefT.Text) - ValT(2)) > StrHW4Set.iMaxDeltaJus Then bNoAdjust = True
                End If
                If CkBx4.Checked = True Then
                    Nfo = Nfo & CkBx4.Text & vbCr
                    bOk = True
                    If Math.Abs(CInt(TxtRefT.Text) - ValT(3)) > StrHW4Set.iMaxDeltaJus Then bNoAdjust = True
                End If
                If CkBx5.Checked = True Then
                    Nfo = Nfo & CkBx5.Text & vbCr
                    bOk = True
                    If Math.Abs(CInt(TxtRefT.Text) - ValT(4)) > StrHW4Set.iMaxDeltaJus Then bNoAdjust = True
                End If
                If CkBx6.Checked = True Then
                    Nfo = Nfo & CkBx6.Text & vbCr
                    bOk = True
                    If Math.Abs(CInt(TxtRefT.Text) - ValT(5)) > StrHW4Set.iMaxDeltaJus Then bNoAdjust = True
                End If
                If CkBx7.Checked = True Then
                    Nfo = Nfo & CkBx7.Text & vbCr
                    bOk = True
                    If Math.Abs(CInt(TxtRefT.Text) - ValT(6)) > StrHW4Set.iMaxDeltaJus Then bNoAdjust = True
                End If

                If bOk = True Then
                    If MsgBox(Nfo, MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Exit Sub
                    End If
                Else
                    MsgBox(INI.ReadLanguageFile("[form.Adjust]", "000102"), MsgBoxStyle.Information)
                    Exit Sub
                End If
            End If

            If GroupBoxDP.Visible = True Then
                Nfo = INI.ReadLanguageFile("[form.Adjust]", "000003") & " [" & INI.ReadLanguageFile("[form.Adjust]", "000017") & "]" & vbCr
                If RBtOffset_DP.Checked = False And RBtGain_DP.Checked = False Then
                    MsgBox(INI.ReadLanguageFile("[form.Adjust]", "000212"), MsgBoxStyle.Information) '"Please select the adjustment mode"
                    Exit Sub
                End If
                If TxtRefDp.Text = "" Then
                    MsgBox(INI.ReadLanguageFile("[form.Adjust]", "000213"), MsgBoxStyle.Information) '"Please enter a reference value!"
                    Exit Sub
                End If
                ' If neither medium is chosen, ice is selected. Justierung_Start then searches
                ' with Calc.FrostPoint instead of Calc.DewPoint.
                If RB_Water.Checked = False And RB_ICE.Checked = False Then
                    RB_ICE.Checked = True
                End If

                bOk = False
                If CkBx1.Checked = True Then
                    Nfo = Nfo & CkBx1.Text & vbCr
                    bOk = True
                    If Math.Abs(CInt(TxtRefDp.Text) - ValDp(0)) > StrHW4Set.iMaxDeltaJus Then bNoAdjust = True
                End If
                If CkBx2.Checked = True Then
                    Nfo = Nfo & CkBx2.Text & vbCr
                    bOk = True
                    If Math.Abs(CInt(TxtRefDp.Text) - ValDp(1)) > StrHW4Set.iMaxDeltaJus Then bNoAdjust = True
                End If
                If CkBx3.Checked = True Then
                    Nfo = Nfo & CkBx3.Text & vbCr
                    bOk = True
                    If Math.Abs(CInt(TxtRefDp.Text) - ValDp(2)) > StrHW4Set.iMaxDeltaJus Then bNoAdjust = True
                End If
                If CkBx4.Checked = True Then
                    Nfo = Nfo & CkBx4.Text & vbCr
                    bOk = True
                    If Math.Abs(CInt(TxtRefDp.Text) - ValDp(3)) > StrHW4Set.iMaxDeltaJus Then bNoAdjust = True
                End If
                If CkBx5.Checked = True Then
                    Nfo = Nfo & CkBx5.Text & vbCr
                    bOk = True
                    If Math.Abs(CInt(TxtRefDp.Text) - ValDp(4)) > StrHW4Set.iMaxDeltaJus Then bNoAdjust = True
                End If
                If CkBx6.Checked = True Then
                    Nfo = Nfo & CkBx6.Text & vbCr
                    bOk = True
                    If Math.Abs(CInt(TxtRefDp.Text) - ValDp(5)) > StrHW4Set.iMaxDeltaJus Then bNoAdjust = True
                End If
                If CkBx7.Checked = True Then
                    Nfo = Nfo & CkBx7.Text & vbCr
                    bOk = True
                    If Math.Abs(CInt(TxtRefDp.Text) - ValDp(6)) > StrHW4Set.iMaxDeltaJus Then bNoAdjust = True
                End If

                If bOk = True Then
                    If MsgBox(Nfo, MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Exit Sub
                    End If
                Else
                    MsgBox(INI.ReadLanguageFile("[form.Adjust]", "000102"), MsgBoxStyle.Information)
                    Exit Sub
                End If

            End If

            ' ergebnisse löschen
            For intcounter As Byte = 0 To 6
                ' All seven entries are blanked at the start of each run. Probes that are not
                ' adjusted this time therefore keep empty old values and results instead of values
                ' from an earlier run.
                JusValOldT(intcounter) = ""
                JusValOldH(intcounter) = ""
                JusValOldDp(intcounter) = ""
                JusResult(intcounter) = ""
            Next

            ' This second question appears only when at least one checked probe differs from the
            ' reference by more than iMaxDeltaJus.
            If bNoAdjust = True Then
                If MsgBox(INI.ReadLanguageFile("[form.Adjust]", "000216"), MsgBoxStyle.YesNo, INI.ReadLanguageFile("[HW4.Global]", "000003")) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            RequestComPort() 'Com requested

            ' Pumps messages until ComportIsUsed turns false or the Timeout of 8000 expires.
            ' Leaving on timeout is not an error here: WasUsed below then stays true and the
            ' adjustment is skipped without a message.
            Dim _timeout As Timeout = New Timeout(8000)
            Do While ComportIsUsed
                If _timeout.Expired Then
                    Exit Do
                Else
                    System.Windows.Forms.Application.DoEvents()
                End If
            Loop

            Dim WasUsed As Boolean

            ' The test and the claim happen together inside the lock. bComClaimed records that
            ' this run set the flag, so Finally releases the port only if this run took it.
            SyncLock (Me)
                WasUsed = ComportIsUsed
                If ComportIsUsed = False Then
                    ComportIsUsed = True 'will by Release in the finally part at last
                    bComClaimed = True
                End If
            End SyncLock

            If WasUsed = False Then

                Dim bOkT As Boolean = True

                lblInfoProg.ForeColor = Color.Black
                If CkBx1.Checked = True Then
                    ' The first checked probe sets bOkT directly and later ones combine with And,
                    ' which evaluates both sides. Every checked probe is adjusted even after one
                    ' fails, and bOkT ends true only if all of them succeeded.
                    bOkT = Justierung_Start(0)
                End If
                If CkBx2.Checked = True Then
                    bOkT = bOkT And Justierung_Start(1)
                End If
                If CkBx3.Checked = True Then
                    bOkT = bOkT And Justierung_Start(2)
                End If
                If CkBx4.Checked = True Then
                    bOkT = bOkT And Justierung_Start(3)
                End If
                If CkBx5.Checked = True Then
                    bOkT = bOkT And Justierung_Start(4)
                End If
                If CkBx6.Checked = True Then
                    bOkT = bOkT And Justierung_Start(5)
                End If
                If CkBx7.Checked = True Then
                    bOkT = bOkT And Justierung_Start(6)
                End If

                ' One user event is written for the whole run, code 270 for all succeeded and 269
                ' otherwise, tagged with the unit type and serial number.
                If bOkT = True Then
                    INI.WriteUserEvt(Now, 270, StrUnit(INI_Index).UnitTypeName & "  " & StrUnit(INI_Index).sUnitSerialNumber)
                    lblInfoProg.Text = INI.ReadLanguageFile("[form.Adjust]", "000104") 'text=Adjust OK
                Else
                    INI.WriteUserEvt(Now, 269, StrUnit(INI_Index).UnitTypeName & "  " & StrUnit(INI_Index).sUnitSerialNumber)
                    lblInfoProg.ForeColor = Color.Red
                    lblInfoProg.Text = INI.ReadLanguageFile("[form.Adjust]", "000105") 'text=Adjust Error
                End If

                ' The protocol is produced when either bNewUnitProcollOpen or bNewUnitProcoll is
                ' set. It runs after JusValOld* and JusResult have been filled for every checked
                ' probe.
                If StrHW4Set.bNewUnitProcollOpen = True Or StrHW4Set.bNewUnitProcoll = True Then
                    makeJusProtokoll()
                End If


            End If

            ' The reading labels of the adjusted quantity are blanked so that values read before
            ' the adjustment no longer show. The port wait also lands here when it timed out, so
            ' the labels are blanked then as well.
            If GroupBoxT.Visible = True Then
                Lbl1MW2.Text = ""
                Lbl2MW2.Text = ""
                Lbl3MW2.Text = ""
                Lbl4MW2.Text = ""
                Lbl5MW2.Text = ""
                Lbl6MW2.Text = ""
                Lbl7MW2.Text = ""

            End If

            If GroupBoxH.Visible = True Then
                Lbl1MW1.Text = ""
                Lbl2MW1.Text = ""
                Lbl3MW1.Text = ""
                Lbl4MW1.Text = ""
                Lbl5MW1.Text = ""
                Lbl6MW1.Text = ""
                Lbl7MW1.Text = ""
            End If

            If GroupBoxDP.Visible = True Then
                lblDP_F1.Text = ""
                lblDP_F2.Text = ""
                lblDP_F3.Text = ""
                lblDP_F4.Text = ""
                lblDP_F5.Text = ""
                lblDP_F6.Text = ""
                lblDP_F7.Text = ""
            End If

            ' Blocks for 500 ms before clearing the status text.
            Thread.Sleep(500)
            lblInfoProg.Text = ""

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        Finally
            BtnOK.Enabled = True
            BtnCancel.Enabled = True

            ' A run that stopped before the claim, or whose wait timed out, leaves ComportIsUsed
            ' as it was, because that flag belongs to whoever set it.
            If bComClaimed = True Then
                ComportIsUsed = False 'Release Com
            End If

        End Try
    End Sub

    ''' <summary>
    ''' Builds the adjustment request for one probe (0 to 6) from the visible group box. It saves
    ''' the probe's displayed readings as old values, sends the request through Cmd.Adjust and
    ''' records the result text in JusResult. It returns true only when Cmd.Adjust reports SUCCESS
    ''' and nothing threw.
    ''' </summary>
    Private Function Justierung_Start(ByVal ProbNr As Byte) As Boolean
        Dim bResult As Boolean = False
        Dim AdjustData As Command.tsAdjust = Nothing

        Try
            ' The boxes are checked in the order temperature, humidity, dew point. If more than
            ' one were visible, the later block would overwrite UnitSelect, Mode and RefValue.
            If GroupBoxT.Visible = True Then
                AdjustData.UnitSelect = Command.eAdjustUnit.TEMPERATURE
                If RBOffset_T.Checked = True Then
                    AdjustData.Mode = Command.eAdjustMode.SINGLE_POINT
                Else
                    AdjustData.Mode = Command.eAdjustMode.MULTIPLE_POINT
                End If
                AdjustData.RefValue = CSng(TxtRefT.Text)
                If StrMyUnitDB(INI_Index).MyData.sUnits.Temperature = Command.eUnit.UNIT_F Then
                    ' A Fahrenheit reference is sent in Celsius, for example 98.6 °F becomes (98.6
                    ' − 32) / 1.8 = 37.
                    AdjustData.RefValue = CSng((AdjustData.RefValue - 32.0F) / 1.8)
                End If
            End If

            If GroupBoxH.Visible = True Then
                ' ChkRHS chooses HUMIDITY_RHS over plain HUMIDITY; the offset and gain mode choice
                ' is the same for both.
                If ChkRHS.Checked = True Then
                    AdjustData.UnitSelect = Command.eAdjustUnit.HUMIDITY_RHS
                Else
                    AdjustData.UnitSelect = Command.eAdjustUnit.HUMIDITY
                End If
                If RBOffset_H.Checked = True Then
                    AdjustData.Mode = Command.eAdjustMode.SINGLE_POINT
                Else
                    AdjustData.Mode = Command.eAdjustMode.MULTIPLE_POINT
                End If
                AdjustData.RefValue = CSng(TxtRefH.Text)
            End If

            Dim Result As Command.eCode
            Dim ComSettings As Protocol.tsCommSettings

            ' A dew point reference is sent as a humidity adjustment. The relative humidity that
            ' gives the entered dew or frost point at the probe's current temperature (Value2) is
            ' found by search, and that RH becomes RefValue.
            If GroupBoxDP.Visible = True Then
                AdjustData.UnitSelect = Command.eAdjustUnit.HUMIDITY
                Dim fRefDp As Single
                Dim fTemp As Single = StrMyUnitDB(INI_Index).MyData.Probe(ProbNr).Value2
                fRefDp = CSng(TxtRefDp.Text)
                ' Only the probe temperature is converted from °F; the reference text is used as
                ' entered.
                If LblUnitDP.Text = "°F" Then
                    fTemp = CSng((fTemp - 32.0F) / 1.8)
                End If

                Dim fRH, fPoint, fStep As Single
                If RB_Water.Checked = True Then
                    fRH = 0.0F
                    ' Coarse search upward in steps of 1 %RH until the computed point first
                    ' exceeds the reference. This assumes the point grows with RH at a fixed
                    ' temperature. If the reference is crossed between 39 and 40, this loop ends
                    ' with fRH = 40.
                    Do
                        fRH += 1
                        fPoint = Calc.DewPoint(fRH, fTemp)
                        Application.DoEvents()
                    Loop While fPoint <= fRefDp
                    ' Fine search back down from the coarse value in steps of 0.001. It ends at
                    ' the first RH whose point is below the reference, so the result lies at most
                    ' one step below the crossing, for example about 39.6xx in the case above.
                    fStep = 0.001F
                    Do
                        fRH -= fStep
                        fPoint = Calc.DewPoint(fRH, fTemp)
                        Application.DoEvents()
                        ' Each time fRH drops below another power of ten (0.1, 0.01, and so on)
                        ' the step shrinks tenfold. Very dry references therefore still resolve to
                        ' a positive RH instead of stepping past zero.
                        If fRH < 0.1 Then fStep = 0.0001F
                        If fRH < 0.01 Then fStep = 0.00001F
                        If fRH < 0.001 Then fStep = 0.000001F
                        If fRH < 0.0001 Then fStep = 0.0000001F
                        If fRH < 0.00001 Then fStep = 0.00000001F
                    Loop While fRefDp <= fPoint
                    ' RefValue keeps full precision, while DPtoRH holds the same RH rounded to two
                    ' decimals as text.
                    AdjustData.RefValue = fRH
                    DPtoRH = Format(fRH, "0.00")
                Else
                    ' Uses the same two-stage search as the water branch, but over the frost
                    ' point.
                    fRH = 0.0F
                    Do
                        fRH += 1
                        fPoint = Calc.FrostPoint(fRH, fTemp)
                        Application.DoEvents()
                    Loop While fPoint <= fRefDp
                    fStep = 0.001F
                    Do
                        fRH -= fStep
                        fPoint = Calc.FrostPoint(fRH, fTemp)
                        Application.DoEvents()
                        If fRH < 0.1 Then fStep = 0.0001F
                        If fRH < 0.01 Then fStep = 0.00001F
                        If fRH < 0.001 Then fStep = 0.000001F
                        If fRH < 0.0001 Then fStep = 0.0000001F
                        If fRH < 0.00001 Then fStep = 0.00000001F
                    Loop While fRefDp <= fPoint
                    AdjustData.RefValue = fRH
                    DPtoRH = Format(fRH, "0.00")
                End If

                ' For every quantity, offset maps to SINGLE_POINT and gain to MULTIPLE_POINT.
                If RBtOffset_DP.Checked = True Then
                    AdjustData.Mode = Command.eAdjustMode.SINGLE_POINT
                Else
                    AdjustData.Mode = Command.eAdjustMode.MULTIPLE_POINT
                End If
            End If

            AdjustData.Probe = ProbNr

            ' All three readings of the probe are saved from its labels, whichever quantity is
            ' adjusted. The MW1 and MW2 labels are blanked only after the whole run, so these are
            ' the values from before the adjustment.
            If ProbNr = 0 Then
                JusValOldH(ProbNr) = Lbl1MW1.Text
                JusValOldT(ProbNr) = Lbl1MW2.Text
                JusValOldDp(ProbNr) = lblDP_F1.Text
            End If
            If ProbNr = 1 Then
                JusValOldH(ProbNr) = Lbl2MW1.Text
                JusValOldT(ProbNr) = Lbl2MW2.Text
                JusValOldDp(ProbNr) = lblDP_F2.Text
            End If
            If ProbNr = 2 Then
                JusValOldH(ProbNr) = Lbl3MW1.Text
                JusValOldT(ProbNr) = Lbl3MW2.Text
                JusValOldDp(ProbNr) = lblDP_F3.Text
            End If
            If ProbNr = 3 Then
                JusValOldH(ProbNr) = Lbl4MW1.Text
                JusValOldT(ProbNr) = Lbl4MW2.Text
                JusValOldDp(ProbNr) = lblDP_F4.Text
            End If
            If ProbNr = 4 Then
                JusValOldH(ProbNr) = Lbl5MW1.Text
                JusValOldT(ProbNr) = Lbl5MW2.Text
                JusValOldDp(ProbNr) = lblDP_F5.Text
            End If
            If ProbNr = 5 Then
                JusValOldH(ProbNr) = Lbl6MW1.Text
                JusValOldT(ProbNr) = Lbl6MW2.Text
                JusValOldDp(ProbNr) = lblDP_F6.Text
            End If
            If ProbNr = 6 Then
                JusValOldH(ProbNr) = Lbl7MW1.Text
                JusValOldT(ProbNr) = Lbl7MW2.Text
                JusValOldDp(ProbNr) = lblDP_F7.Text
            End If

            ' The unit's stored COM settings are read, and MasterOnly is forced off for this call
            ' only.
            ComSettings = INI.GetComSettings(INI_Index)
            ComSettings.MasterOnly = False
            lblInfoProg.Visible = True
            ' The form is refreshed so the "adjusting" text with the probe description is painted
            ' before the blocking Cmd.Adjust call.
            lblInfoProg.Text = INI.ReadLanguageFile("[form.Adjust]", "000103") & " (" & StrMyUnitDB(INI_Index).MyData.Probe(ProbNr).Description & ")"
            Me.Refresh()

            ' CChar passes only the first character of sUnitID as the unit id, together with the
            ' unit's bus address.
            Result = Cmd.Adjust(ComSettings, CChar(StrUnit(INI_Index).sUnitID), StrUnit(INI_Index).byUnitAddress, AdjustData)
            If Result = Command.eCode.SUCCESS Then
                If Result = Command.eCode.SUCCESS Then
                    lblInfoProg.Text = INI.ReadLanguageFile("[form.Adjust]", "000104") 'text=Adjust OK
                    JusResult(ProbNr) = INI.ReadLanguageFile("[form.Adjust]", "000104")
                    bResult = True
                Else
                    lblInfoProg.Text = INI.ReadLanguageFile("[form.Adjust]", "000105") 'text=Adjust Error
                    JusResult(ProbNr) = INI.ReadLanguageFile("[form.Adjust]", "000105")
                End If
            Else
                ' Any result other than SUCCESS is reported as Adjust Error both on the label and
                ' in JusResult for this probe.
                lblInfoProg.Visible = True
                lblInfoProg.Text = INI.ReadLanguageFile("[form.Adjust]", "000105") 'text=Adjust Error
                JusResult(ProbNr) = INI.ReadLanguageFile("[form.Adjust]", "000105")
            End If

            ' The result is repainted and kept visible for 500 ms before the next probe starts.
            Me.Refresh()
            Thread.Sleep(500)

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        Finally
            ' The first status bar panel is cleared whether the adjustment succeeded, failed or
            ' threw.
            If StatusBar1.Panels(0) IsNot Nothing Then
                StatusBar1.Panels(0).Text = ""
            End If
        End Try

        ' Stays false on any exception, because bResult is set only after a SUCCESS result.
        Return bResult
    End Function

#End Region
End Class
