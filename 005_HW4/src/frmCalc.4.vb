' Handles input and output for a calculation form. Fourteen menu items each pick a quantity by
' setting RBK and then calling SetRBK, which relabels one of three input rows and clears and
' focuses that row's text box. Editing any box first blanks every result label through clr, and
' pressing Enter or the start toolbar button hands control to CalcStart. Save_Calculation writes
' each label, result and unit to a fixed text file, adds a checksum, logs two user events and
' marks the file read-only; the next save clears that flag first. CheckPoint turns a string of
' digits with an optional separator into a number stored in strktr_val.
Partial Public Class frmCalc
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a number from xx by keeping digits and minus signs and counting how many characters
    ''' follow a separator. For example, "12.34" gives lx "1234" and FaktorT 100, so strktr_val is
    ''' 1234 / 100 = 12.34. The separator can be a point or a comma, because any non-digit is
    ''' treated the same way. Errors are logged, and strktr_val is then left unchanged.
    ''' </summary>
    Private Sub CheckPoint(ByVal xx As String)
        Try
            Dim i As Integer
            Dim lx As String = ""
            Dim B As Object = ""
            Dim FaktorT As Double = 0
            ' The loop runs at least once. An empty xx reads "" at position 1, which sets FaktorT
            ' to 1 and leaves lx empty, so Val("") / 1 gives 0.
            Do
                i = i + 1
                B = Mid(xx, i, 1)
                ' The multiplication happens before the current character is tested. Once a
                ' separator has set FaktorT to 1, each later character adds one decimal place:
                ' "5.25" ends with FaktorT 100.
                If FaktorT > 0 Then
                    FaktorT = FaktorT * 10
                End If
                ' A lone minus sign is kept in lx so that Val can read a negative value. Every
                ' other non-digit is dropped and resets FaktorT to 1. As a result, only the
                ' characters after the last such separator count as decimals: "1.2.3" gives 123 /
                ' 10 = 12.3.
                If Not IsNumeric(B) Then
                    If B = "-" Then
                    Else
                        B = ""
                        FaktorT = 1
                    End If
                End If
                lx = lx + B
                ' Pending window messages are processed after each character, so other form events
                ' can run while the string is being parsed.
                Application.DoEvents()
            Loop While i < Len(xx)
            ' A FaktorT of 0 means no separator was seen, so the digits are read as a whole
            ' number. A trailing separator, as in "12.", leaves FaktorT at 1 and gives 12.
            If FaktorT > 0 Then
                strktr_val = Val(lx) / FaktorT
            Else
                strktr_val = Val(lx)
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Relabels the three input rows for the quantity chosen in RBK. The Ti row goes with TextBox2,
    ''' the Pi row with TextBox3 and the Hi row with TextBox1. The chosen row's box is emptied and
    ''' given focus. RBK values outside 1 to 14 leave only the default labels and clear no box.
    ''' </summary>
    Private Sub SetRBK()
        Try
            Dim strLblH1 As String
            Dim strLblH2 As String
            Dim strLblT1 As String
            strLblH1 = TextBox1.Text
            strLblH2 = TextBox2.Text
            strLblT1 = TextBox3.Text
            ' The default labels are restored first, so labels set by an earlier pick do not
            ' linger in a row that the new pick does not touch.
            lblTi.Text = LblT.Text
            lblTi1.Text = LblT1.Text
            lblTi2.Text = LblT2.Text
            lblPi.Text = lblP.Text
            lblPi1.Text = lblP1.Text
            lblPi2.Text = lblP2.Text
            lblHi.Text = LblH.Text
            lblHi1.Text = LblH1.Text
            lblHi2.Text = LblH2.Text
            ' Cases 1 to 3 repeat the defaults. Their only effect is to clear and focus the
            ' matching box.
            If RBK = 1 Then
                lblHi.Text = LblH.Text
                lblHi1.Text = LblH1.Text
                lblHi2.Text = LblH2.Text
                TextBox1.Text = ""
                TextBox1.Focus()
            End If
            If RBK = 2 Then
                lblTi.Text = LblT.Text
                lblTi1.Text = LblT1.Text
                lblTi2.Text = LblT2.Text
                TextBox2.Text = ""
                TextBox2.Focus()
            End If
            If RBK = 3 Then
                lblPi.Text = lblP.Text
                lblPi1.Text = lblP1.Text
                lblPi2.Text = lblP2.Text
                TextBox3.Text = ""
                TextBox3.Focus()
            End If
            ' Case 4 reuses the TextBox3 row but shows the lblMM labels in it.
            If RBK = 4 Then
                lblPi.Text = lblMM.Text
                lblPi1.Text = lblPMM1.Text
                lblPi2.Text = lblMM2.Text
                TextBox3.Text = ""
                TextBox3.Focus()
            End If
            If RBK = 5 Then
                lblHi.Text = lblNT.Text
                lblHi1.Text = lblPNT1.Text
                lblHi2.Text = lblPNT2.Text
                TextBox1.Text = ""
                TextBox1.Focus()
            End If

            ' Case 6 shows two quantities in one row by joining their label texts with " / ". The
            ' third line shows only lblDp2.
            If RBK = 6 Then
                lblHi.Text = lblTp.Text & " / " & lblFp.Text
                lblHi1.Text = lblDp1.Text & " / " & lblFp1.Text
                lblHi2.Text = lblDp2.Text
                TextBox1.Text = ""
                TextBox1.Focus()
            End If
            If RBK = 7 Then
                lblHi.Text = lblW.Text
                lblHi1.Text = lblW1.Text
                lblHi2.Text = lblW2.Text
                TextBox1.Text = ""
                TextBox1.Focus()
            End If
            If RBK = 8 Then
                lblHi.Text = lblWft.Text
                lblHi1.Text = lblWft1.Text
                lblHi2.Text = lblWft2.Text
                TextBox1.Text = ""
                TextBox1.Focus()
            End If
            If RBK = 9 Then
                lblHi.Text = lblWt.Text
                lblHi1.Text = lblWt1.Text
                lblHi2.Text = lblWt2.Text
                TextBox1.Text = ""
                TextBox1.Focus()
            End If
            If RBK = 10 Then
                lblHi.Text = lblWp.Text
                lblHi1.Text = lblWp1.Text
                lblHi2.Text = lblWp2.Text
                TextBox1.Text = ""
                TextBox1.Focus()
            End If
            If RBK = 11 Then
                lblTi.Text = lblWs.Text
                lblTi1.Text = lblWs1.Text
                lblTi2.Text = lblWs2.Text
                TextBox2.Text = ""
                TextBox2.Focus()
            End If
            If RBK = 12 Then
                lblTi.Text = lblSD.Text
                lblTi1.Text = lblSD1.Text
                lblTi2.Text = lblSD2.Text
                TextBox2.Text = ""
                TextBox2.Focus()
            End If
            If RBK = 13 Then
                lblHi.Text = lblE.Text
                lblHi1.Text = lblE1.Text
                lblHi2.Text = lblE2.Text
                TextBox1.Text = ""
                TextBox1.Focus()
            End If
            If RBK = 14 Then
                lblHi.Text = lblV.Text
                lblHi1.Text = lblV1.Text
                lblHi2.Text = lblV2.Text
                TextBox1.Text = ""
                TextBox1.Focus()
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' RBK must be set before SetRBK runs, because SetRBK reads it to pick the row. MenuItem401 to
    ''' MenuItem414 map in order to RBK values 1 to 14.
    ''' </summary>
    Private Sub MenuItem401_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem401.Click
        Try
            RBK = 1
            SetRBK()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem402_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem402.Click
        Try
            RBK = 2
            SetRBK()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem403_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem403.Click
        Try
            RBK = 3
            SetRBK()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem404_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem404.Click
        Try
            RBK = 4
            SetRBK()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem405_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem405.Click
        Try
            RBK = 5
            SetRBK()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem406_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem406.Click
        Try
            RBK = 6
            SetRBK()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem407_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem407.Click
        Try
            RBK = 7
            SetRBK()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem408_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem408.Click
        Try
            RBK = 8
            SetRBK()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem409_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem409.Click
        Try
            RBK = 9
            SetRBK()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem410_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem410.Click
        Try
            RBK = 10
            SetRBK()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem411_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem411.Click
        Try
            RBK = 11
            SetRBK()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem412_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem412.Click
        Try
            RBK = 12
            SetRBK()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem413_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem413.Click
        Try
            RBK = 13
            SetRBK()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem414_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem414.Click
        Try
            RBK = 14
            SetRBK()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Each input box passes its own field to NumOnlyChange (dl for TextBox1, dm for TextBox2, dn
    ''' for TextBox3), so nothing passed for one box is shared with another.
    ''' </summary>
    Dim dl As String
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ' Results are blanked before anything else so that values computed from earlier input are
        ' never shown next to changed input. This call sits outside the Try block, but clr catches
        ' its own errors.
        clr()
        Try
            NumOnlyChange(TextBox1, dl, True, True)
            ' Focus is put back on the box once its text reaches 8 or more characters.
            If Len(TextBox1.Text) >= 8 Then
                TextBox1.Focus()
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Dim dm As String
    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        clr()
        Try
            NumOnlyChange(TextBox2, dm, True, True)
            If Len(TextBox2.Text) >= 8 Then
                TextBox2.Focus()
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Dim dn As String
    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        clr()
        Try
            NumOnlyChange(TextBox3, dn, True, True)
            If Len(TextBox3.Text) >= 8 Then
                TextBox3.Focus()
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Resets all sixteen result labels to the "-.--" placeholder. A save made after an edit,
    ''' without a new calculation, writes these placeholders to the file.
    ''' </summary>
    Private Sub clr()
        Try
            lbl_resH.Text = "-.--"
            lbl_resT.Text = "-.--"
            lbl_resP.Text = "-.--"
            lbl_resMM.Text = "-.--"
            lbl_resNt.Text = "-.--"
            lbl_resPD.Text = "-.--"
            lbl_resTp.Text = "-.--"
            lbl_resFp.Text = "-.--"
            lbl_resW.Text = "-.--"
            lbl_resWft.Text = "-.--"
            lbl_resWt.Text = "-.--"
            lbl_resWp.Text = "-.--"
            lbl_resWs.Text = "-.--"
            lbl_resSD.Text = "-.--"
            lbl_resE.Text = "-.--"
            lbl_resV.Text = "-.--"
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Enter in any of the three input boxes starts the calculation. The other keys are left to the
    ''' TextChanged handling.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        Try
            If e.KeyChar = ChrW(Keys.Enter) Then
                CalcStart()
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        Try
            If e.KeyChar = ChrW(Keys.Enter) Then
                CalcStart()
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        Try
            If e.KeyChar = ChrW(Keys.Enter) Then
                CalcStart()
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem120_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem120.Click
        Try
            Me.Close()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The menu entry and the "SaveCalculation" toolbar button both lead to the same save routine.
    ''' </summary>
    Private Sub MenuItem110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem110.Click
        Try
            Save_Calculation()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites Calculate.txt in the protocol folder with every quantity's label, result and
    ''' unit, then checksums and logs the file. Any error stops the save at that point and is
    ''' logged, so a failure after the write can leave the file without a checksum or read-only
    ''' flag.
    ''' </summary>
    Private Sub Save_Calculation()
        Try
            Dim strFileName As String = StrHW4Set.sDefaultPathProtokollFile & "\Calculate.txt"
            Dim FI As New System.IO.FileInfo(strFileName)
            ' The previous save left the file read-only, and opening a read-only file for writing
            ' throws an exception. Resetting its attributes first lets it be overwritten.
            If FI.Exists Then
                FI.Attributes = IO.FileAttributes.Normal
            End If
            ' Passing False overwrites rather than appends. Encoding.Default writes in the
            ' system's ANSI code page.
            Dim objWriter As New System.IO.StreamWriter(strFileName, False, System.Text.Encoding.Default)
            ' Each quantity takes three lines: its label with the first unit label, then its
            ' result with the second unit label, then a blank line. The order matches the result
            ' labels in clr.
            objWriter.WriteLine(LblH.Text & " " & LblH1.Text)
            objWriter.WriteLine(lbl_resH.Text & " " & LblH2.Text)
            objWriter.WriteLine("")
            objWriter.WriteLine(LblT.Text & " " & LblT1.Text)
            objWriter.WriteLine(lbl_resT.Text & " " & LblT2.Text)
            objWriter.WriteLine("")
            objWriter.WriteLine(lblP.Text & " " & lblP1.Text)
            objWriter.WriteLine(lbl_resP.Text & " " & lblP2.Text)
            objWriter.WriteLine("")
            objWriter.WriteLine(lblMM.Text & " " & lblPMM1.Text)
            objWriter.WriteLine(lbl_resMM.Text & " " & lblMM2.Text)
            objWriter.WriteLine("")
            objWriter.WriteLine(lblNT.Text & " " & lblPNT1.Text)
            objWriter.WriteLine(lbl_resNt.Text & " " & lblPNT2.Text)
            objWriter.WriteLine("")
            objWriter.WriteLine(lblPD.Text & " " & lblPD1.Text)
            objWriter.WriteLine(lbl_resPD.Text & " " & lblPD2.Text)
            objWriter.WriteLine("")
            objWriter.WriteLine(lblTp.Text & " " & lblDp1.Text)
            objWriter.WriteLine(lbl_resTp.Text & " " & lblDp2.Text)
            objWriter.WriteLine("")
            objWriter.WriteLine(lblFp.Text & " " & lblFp1.Text)
            objWriter.WriteLine(lbl_resFp.Text & " " & lblFp2.Text)
            objWriter.WriteLine("")
            objWriter.WriteLine(lblW.Text & " " & lblW1.Text)
            objWriter.WriteLine(lbl_resW.Text & " " & lblW2.Text)
            objWriter.WriteLine("")
            objWriter.WriteLine(lblWft.Text & " " & lblWft1.Text)
            objWriter.WriteLine(lbl_resWft.Text & " " & lblWft2.Text)
            objWriter.WriteLine("")
            objWriter.WriteLine(lblWt.Text & " " & lblWt1.Text)
            objWriter.WriteLine(lbl_resWt.Text & " " & lblWt2.Text)
            objWriter.WriteLine("")
            objWriter.WriteLine(lblWp.Text & " " & lblWp1.Text)
            objWriter.WriteLine(lbl_resWp.Text & " " & lblWp2.Text)
            objWriter.WriteLine("")
            objWriter.WriteLine(lblWs.Text & " " & lblWs1.Text)
            objWriter.WriteLine(lbl_resWs.Text & " " & lblWs2.Text)
            objWriter.WriteLine("")
            objWriter.WriteLine(lblSD.Text & " " & lblSD1.Text)
            objWriter.WriteLine(lbl_resSD.Text & " " & lblSD2.Text)
            objWriter.WriteLine("")
            objWriter.WriteLine(lblE.Text & " " & lblE1.Text)
            objWriter.WriteLine(lbl_resE.Text & " " & lblE2.Text)
            objWriter.WriteLine("")
            objWriter.WriteLine(lblV.Text & " " & lblV1.Text)
            objWriter.WriteLine(lbl_resV.Text & " " & lblV2.Text)
            objWriter.WriteLine("")
            ' The file ends with a text taken from the language file under the protocol section.
            objWriter.WriteLine(INI.ReadLanguageFile("[form.Programming.protocol]", "000047"))
            objWriter.Close()
            ' The checksum is added only after the writer is closed, so it covers the complete,
            ' flushed file. The returned text is logged as its own user event.
            Dim strAdd As String = INI.AddChkSum(strFileName, False)
            objWriter.Close()
            INI.WriteUserEvt(Now, Var.eUserEvents.Protokoll, strFileName)
            INI.WriteUserEvt(Now, Var.eUserEvents.Protokoll_File_Chksum, strAdd)
            ' FI was made before the file existed: it reads the file anew first.
            FI.Refresh()
            ' The file stays read-only until the next save resets it.
            FI.Attributes = IO.FileAttributes.ReadOnly
            ' When the setting is on, a viewer for the saved file opens, owned by the main form.
            If StrHW4Set.bNewUnitProcollOpen = True Then
                Dim frmShow As New frmShowTextFile(StrHW4Set.sDefaultPathProtokollFile & "\Calculate.txt")
                frmShow.Show()
                frmShow.Owner = frmMain.GetMainRef
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Buttons are told apart by their Tag string. A tag matching neither string does nothing.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Try
            If e.Button.Tag = "StartCalculation" Then
                CalcStart()
            End If
            If e.Button.Tag = "SaveCalculation" Then
                Save_Calculation()
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Only one unit converter window is kept. A new one is created only when none exists or the
    ''' last one was disposed. If one is already open, the click does nothing.
    ''' </summary>
    Private Sub mnuUnitConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnitConvert.Click
        If UnitconvertDialog Is Nothing OrElse UnitconvertDialog.IsDisposed Then
            UnitconvertDialog = New frmUnitConvert
            UnitconvertDialog.Show()
        End If
    End Sub
End Class
