' Prints the data of one tab as plain text pages and handles the form's menus, closing prompt and
' cursor changes. Each print handler walks one virtual line sequence: the lines of the tab's
' header text box, then one line per list view row, then 10 lines from GetFooterLine. The handlers
' keep their position and page number in Static locals, so these survive across the PrintPage
' events of one job and are cleared only when the last page is reached. The chart menus call
' Chart1, and DoSynchReset undoes the enabled and checked state that every synch handler sets.
Imports System.ComponentModel
Imports System.Drawing.Printing


Partial Public Class frmViewData
    Inherits System.Windows.Forms.Form


#Region "Printing of Table file"

    ' The pd_PrintPage method is called for each page to be printed
    Private Sub pd_PrintPage(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        ' Called once per page: draws up to LinesPerPage lines of the sequence, then a footer row.
        ' The Static lPos and pagecount carry on from the previous page of the same job and return
        ' to 0 and 1 after the last page.
        Dim LinesPerPage As Single = 0
        Dim line As String
        Dim yPos As Single = 0
        Dim linesPrinted As Integer = 0
        ' Static, so the number grows by one each page and keeps its value between calls; it goes
        ' back to 1 only on the final page, ready for the next job.
        Static pagecount As Integer = 1
        ' Cursor into the whole virtual sequence: 0 to linesLength-1 are header lines, the next
        ' Items.Count positions are list rows, and the last 10 are footer lines.
        Static lPos As Integer = 0
        Dim linesLength As Integer
        Dim leftMargin As Single = ev.MarginBounds.Left
        Dim topMargin As Single = ev.MarginBounds.Top
        Dim TotalPages As Integer
        Dim xPos As Single

        Try

            ' The tab index minus one selects the matching header text box and list view, so the
            ' tab at index 1 uses element 0 of both arrays.
            linesLength = txtDataHeader(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Lines.Length


            ' Calculate the number of lines per page.

            LinesPerPage = Math.Round(ev.MarginBounds.Height / printFont.GetHeight(ev.Graphics)) - 2

            ' Pages = ceiling((header lines + rows + 10 footer lines) / LinesPerPage). Example: a
            ' margin height of 900 and a font height of 15 give 60 - 2 = 58 lines; 5 header lines
            ' and 100 rows give 115 / 58, so 2 pages. The page row is drawn in the last
            ' line-height of the margin.
            TotalPages = Math.Ceiling((linesLength + lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items.Count + 10) / LinesPerPage)
            ' Print each line of the file.
            While linesPrinted < LinesPerPage And lPos < linesLength + lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items.Count + 10

                ' Header branch: each tab character becomes a single space, so columns aligned by
                ' tabs in the text box are not kept on paper.
                If lPos < linesLength Then
                    line = txtDataHeader(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Lines(lPos)
                    line = line.Replace(Chr(9), " "c)
                ElseIf lPos < linesLength + lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items.Count Then
                    ' lPos is turned into a row index only for this branch and restored below,
                    ' before the common increment, so the shared cursor stays a position in the
                    ' whole sequence.
                    lPos = lPos - linesLength
                    ' A row with a single sub item prints as a blank line. Otherwise the first
                    ' column goes through Var.RoVal and is formatted with "0000", so a numeric 7
                    ' prints as 0007, and the next columns follow, each after four spaces.
                    If lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items(lPos).SubItems.Count > 1 Then
                        line = Format(Var.RoVal(lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items(lPos).SubItems(0).Text), "0000")
                        line = line & "    " & lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items(lPos).SubItems(1).Text
                        line = line & "    " & lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items(lPos).SubItems(2).Text
                        ' Columns 3, 4 and 5 are added only when the row has them, so rows with
                        ' fewer columns give shorter lines.
                        If lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items(lPos).SubItems.Count > 3 Then
                            line = line & "    " & lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items(lPos).SubItems(3).Text
                        End If
                        If lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items(lPos).SubItems.Count > 4 Then
                            line = line & "    " & lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items(lPos).SubItems(4).Text
                        End If
                        If lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items(lPos).SubItems.Count > 5 Then
                            line = line & "    " & lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items(lPos).SubItems(5).Text
                        End If
                    Else
                        ' Keeps a line slot for this row so the row count still matches the lines
                        ' used.
                        line = " "
                    End If
                    lPos = lPos + linesLength
                Else
                    ' Footer branch: the position is moved to an offset of 0 to 9 for
                    ' GetFooterLine and then shifted back so the cursor continues correctly.
                    lPos = lPos - (linesLength + lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items.Count)
                    line = GetFooterLine(lPos)
                    lPos = lPos + linesLength + lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items.Count
                End If

                ' Line n of this page is placed n font heights below the top margin, whatever part
                ' of the sequence it comes from.
                yPos = topMargin + (linesPrinted * printFont.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(line, printFont, Brushes.Black, leftMargin, yPos, New StringFormat)
                linesPrinted = linesPrinted + 1
                ' Advances after every drawn line; the loop ends when the page is full or the
                ' footer lines run out.
                lPos = lPos + 1
            End While

            ' printing names of footer
            line = Now.ToString

            ' The page row sits one font height above the bottom margin: the current time on the
            ' left, the page label in the middle and the tab title on the right.
            yPos = ev.MarginBounds.Bottom - printFont.GetHeight(ev.Graphics)

            ev.Graphics.DrawString(line, printFont, Brushes.Black, leftMargin, yPos, New StringFormat)

            ' A PrintRangePageTotalCount of zero means the handler's own counter and page total
            ' are shown; otherwise the label uses PrintRangePageCount and
            ' PrintRangePageTotalCount.
            If PrintRangePageTotalCount = 0 Then
                line = Format(pagecount, "0") & "/" & Format(TotalPages, "0")
            Else
                line = Format(PrintRangePageCount, "0") & "/" & Format(PrintRangePageTotalCount, "0")
            End If
            ' Centers the label: left + half the margin width - half the text width. Example: left
            ' 100, right 700, text width 40 gives 100 + 300 - 20 = 380.
            xPos = ev.MarginBounds.Left + (ev.MarginBounds.Right - ev.MarginBounds.Left) / 2 - ev.Graphics.MeasureString(line, printFont).Width / 2

            ev.Graphics.DrawString(line, printFont, Brushes.Black, xPos, yPos, New StringFormat)


            ' draw right/length
            line = CurrentPrintTab.Text
            ' When a signature tab exists and its text box is red, the right label becomes a
            ' language-file text plus "!", with the tab title in parentheses.
            If SignatureTab IsNot Nothing AndAlso SignatureText.BackColor = Color.Red Then
                line = Var.INI.ReadLanguageFile("[form.frmShowTextFile]", "000022") & "! (" & line & ")"
            End If
            ' Right-aligned by subtracting the measured text width from the right margin.
            xPos = ev.MarginBounds.Right - ev.Graphics.MeasureString(line, printFont).Width

            ev.Graphics.DrawString(line, printFont, Brushes.Black, xPos, yPos, New StringFormat)


            pagecount = pagecount + 1


            ' If more lines exist, print another page.
            If lPos < linesLength + lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items.Count + 10 Then
                ' More pages are asked for while the cursor has not passed header + rows + 10; on
                ' the last page both statics are reset.
                ev.HasMorePages = True
            Else
                ev.HasMorePages = False
                lPos = 0
                pagecount = 1
            End If
        Catch Ex As Exception
            ' On an exception the error is logged and HasMorePages keeps its default of False, so
            ' printing stops after this page.
            Var.Event_Logg(Ex.Message, Ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Same page layout as pd_PrintPage, but it starts at the dialog's FromPage and stops once
    ''' ToPage has been printed.
    ''' </summary>
    Private Sub pd_PrintSelectedPages(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim LinesPerPage As Single = 0
        Dim line As String
        Dim yPos As Single = 0
        Dim linesPrinted As Integer = 0
        Static pagecount As Integer = 1
        Static lPos As Integer = 0
        Dim linesLength As Integer
        Dim leftMargin As Single = ev.MarginBounds.Left
        Dim topMargin As Single = ev.MarginBounds.Top
        Dim TotalPages As Integer
        Dim xPos As Single

        Try
            linesLength = txtDataHeader(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Lines.Length


            ' Calculate the number of lines per page.

            LinesPerPage = Math.Round(ev.MarginBounds.Height / printFont.GetHeight(ev.Graphics)) - 2

            ' Same page total as pd_PrintPage, so the page label shows the page's place in the
            ' whole document, not in the chosen range.
            TotalPages = Math.Ceiling((linesLength + lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items.Count + 10) / LinesPerPage)
            ' Only on the first call does lPos jump to the start of FromPage: with 58 lines per
            ' page and FromPage 3, lPos = 58 * 2 = 116, and pagecount starts at 3 so the labels
            ' match.
            If lPos = 0 Then
                pagecount = ev.PageSettings.PrinterSettings.FromPage
                lPos = LinesPerPage * (pagecount - 1)
            End If
            ' Print each line of the file.

            While linesPrinted < LinesPerPage And lPos < linesLength + lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items.Count + 10

                If lPos < linesLength Then
                    line = txtDataHeader(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Lines(lPos)
                    line = line.Replace(Chr(9), " "c)
                ElseIf lPos < linesLength + lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items.Count Then
                    ' As in pd_PrintPage, the cursor becomes a row index only briefly and is put
                    ' back before the shared increment.
                    lPos = lPos - linesLength
                    If lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items(lPos).SubItems.Count > 1 Then
                        line = Format(Var.RoVal(lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items(lPos).SubItems(0).Text), "0000")
                        line = line & "    " & lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items(lPos).SubItems(1).Text
                        line = line & "    " & lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items(lPos).SubItems(2).Text
                        If lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items(lPos).SubItems.Count > 3 Then
                            line = line & "    " & lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items(lPos).SubItems(3).Text
                        End If
                        If lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items(lPos).SubItems.Count > 4 Then
                            line = line & "    " & lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items(lPos).SubItems(4).Text
                        End If
                        If lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items(lPos).SubItems.Count > 5 Then
                            line = line & "    " & lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items(lPos).SubItems(5).Text
                        End If
                    Else
                        line = " "
                    End If
                    lPos = lPos + linesLength
                Else
                    lPos = lPos - (linesLength + lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items.Count)
                    ' GetFooterLine gets an offset of 0 to 9; the cursor is then returned to its
                    ' place in the whole sequence.
                    line = GetFooterLine(lPos)
                    lPos = lPos + linesLength + lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Items.Count
                End If

                yPos = topMargin + (linesPrinted * printFont.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(line, printFont, Brushes.Black, leftMargin, yPos, New StringFormat)
                linesPrinted = linesPrinted + 1
                lPos = lPos + 1
            End While

            ' printing names of footer
            line = Now.ToString

            yPos = ev.MarginBounds.Bottom - printFont.GetHeight(ev.Graphics)

            ev.Graphics.DrawString(line, printFont, Brushes.Black, leftMargin, yPos, New StringFormat)

            ' Always the handler's own page number over the full page total, even inside a range.
            line = Format(pagecount, "0") & "/" & Format(TotalPages, "0")
            xPos = ev.MarginBounds.Left + (ev.MarginBounds.Right - ev.MarginBounds.Left) / 2 - ev.Graphics.MeasureString(line, printFont).Width / 2

            ev.Graphics.DrawString(line, printFont, Brushes.Black, xPos, yPos, New StringFormat)


            ' draw right/length
            line = TabControl1.SelectedTab.Text
            ' Same signature marking as pd_PrintPage, applied here to the title of the selected
            ' tab.
            If SignatureTab IsNot Nothing AndAlso SignatureText.BackColor = Color.Red Then
                line = Var.INI.ReadLanguageFile("[form.frmShowTextFile]", "000022") & "! (" & line & ")"
            End If
            xPos = ev.MarginBounds.Right - ev.Graphics.MeasureString(line, printFont).Width

            ev.Graphics.DrawString(line, printFont, Brushes.Black, xPos, yPos, New StringFormat)


            pagecount = pagecount + 1


            ' If more lines exist, print another page.
            If pagecount <= ev.PageSettings.PrinterSettings.ToPage Then
                ' The end is decided by page number against ToPage, not by the line cursor; after
                ' the last page both statics are reset.
                ev.HasMorePages = True
            Else
                ev.HasMorePages = False
                lPos = 0
                pagecount = 1
            End If
        Catch Ex As Exception
            ' Logs the error; HasMorePages stays False by default, so the job ends.
            Var.Event_Logg(Ex.Message, Ex.StackTrace)
        End Try
    End Sub

    ' The pd_PrintSelected method is called for each page to be printed
    Private Sub pd_PrintSelected(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        ' Prints only the selected rows of the list view, in the SelectedItems order, with the
        ' same header, footer and page row. The statics are separate from the other handlers and
        ' reset after the last page.
        Dim LinesPerPage As Integer = 0
        Dim line As String
        Dim yPos As Single = 0
        Dim linesPrinted As Integer = 0
        Static pagecount As Integer = 1
        Static lPos As Integer = 0
        Dim linesLength As Integer
        Dim leftMargin As Single = ev.MarginBounds.Left
        Dim topMargin As Single = ev.MarginBounds.Top
        Dim TotalPages As Integer
        Dim xPos As Single

        Try
            linesLength = txtDataHeader(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Lines.Length


            ' Calculate the number of lines per page.

            LinesPerPage = Math.Round(ev.MarginBounds.Height / printFont.GetHeight(ev.Graphics)) - 2

            ' The page total counts only the selected rows: header lines + selected rows + 10,
            ' divided by LinesPerPage and rounded up.
            TotalPages = Math.Ceiling((linesLength + lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).SelectedItems.Count + 10) / LinesPerPage)
            ' Print each line of the file.

            While linesPrinted < LinesPerPage And lPos < linesLength + lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).SelectedItems.Count + 10

                If lPos < linesLength Then
                    line = txtDataHeader(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).Lines(lPos)
                    line = line.Replace(Chr(9), " "c)
                ElseIf lPos < linesLength + lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).SelectedItems.Count Then
                    lPos = lPos - linesLength
                    ' Rows are read through SelectedItems by index, so the row index comes from
                    ' the selection, not from the full item list.
                    If lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).SelectedItems(lPos).SubItems.Count > 1 Then
                        line = Format(Var.RoVal(lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).SelectedItems(lPos).SubItems(0).Text), "0000")
                        line = line & "    " & lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).SelectedItems(lPos).SubItems(1).Text
                        line = line & "    " & lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).SelectedItems(lPos).SubItems(2).Text
                        If lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).SelectedItems(lPos).SubItems.Count > 3 Then
                            line = line & "    " & lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).SelectedItems(lPos).SubItems(3).Text
                        End If
                        If lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).SelectedItems(lPos).SubItems.Count > 4 Then
                            line = line & "    " & lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).SelectedItems(lPos).SubItems(4).Text
                        End If
                        If lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).SelectedItems(lPos).SubItems.Count > 5 Then
                            line = line & "    " & lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).SelectedItems(lPos).SubItems(5).Text
                        End If
                    Else
                        line = " "
                    End If
                    lPos = lPos + linesLength
                Else
                    lPos = lPos - (linesLength + lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).SelectedItems.Count)
                    line = GetFooterLine(lPos)
                    lPos = lPos + linesLength + lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).SelectedItems.Count
                End If

                yPos = topMargin + (linesPrinted * printFont.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(line, printFont, Brushes.Black, leftMargin, yPos, New StringFormat)
                linesPrinted = linesPrinted + 1
                lPos = lPos + 1
            End While

            ' printing names of footer
            line = Now.ToString

            yPos = ev.MarginBounds.Bottom - printFont.GetHeight(ev.Graphics)

            ev.Graphics.DrawString(line, printFont, Brushes.Black, leftMargin, yPos, New StringFormat)

            line = Format(pagecount, "0") & "/" & Format(TotalPages, "0")
            xPos = ev.MarginBounds.Left + (ev.MarginBounds.Right - ev.MarginBounds.Left) / 2 - ev.Graphics.MeasureString(line, printFont).Width / 2

            ev.Graphics.DrawString(line, printFont, Brushes.Black, xPos, yPos, New StringFormat)


            ' draw right/length
            line = TabControl1.SelectedTab.Text
            If SignatureTab IsNot Nothing AndAlso SignatureText.BackColor = Color.Red Then
                line = Var.INI.ReadLanguageFile("[form.frmShowTextFile]", "000022") & "! (" & line & ")"
            End If
            xPos = ev.MarginBounds.Right - ev.Graphics.MeasureString(line, printFont).Width

            ev.Graphics.DrawString(line, printFont, Brushes.Black, xPos, yPos, New StringFormat)


            pagecount = pagecount + 1


            ' If more lines exist, print another page.
            If lPos < linesLength + lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).SelectedItems.Count + 10 Then
                ev.HasMorePages = True
            Else
                ev.HasMorePages = False
                lPos = 0
                pagecount = 1
            End If
        Catch Ex As Exception
            Var.Event_Logg(Ex.Message, Ex.StackTrace)
        End Try
    End Sub


#End Region


    ''' <summary>
    ''' Opens the about form as a modal dialog and disposes of it once it is closed.
    ''' </summary>
    Private Sub mnuInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInfo.Click
        Try
            Dim InfoForm As New frmabout
            InfoForm.ShowDialog()
            InfoForm.Dispose()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub mnuHelpIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpIndex.Click
        Try
            ' Opens the help document for the chart category; any error is only logged.
            Hw4Help.ShowDocument(Hw4Help.Category.HW4_Chart)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Before closing, when AskToSaveCurrentFile is set, asks Yes/No/Cancel: Yes calls FileSaveAs
    ''' and cancels the close if it returns False, Cancel keeps the form open, and No closes without
    ''' saving.
    ''' </summary>
    Private Sub frmViewData_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            Dim ReturnResult As MsgBoxResult
            Dim fsResult As Boolean
            Dim MsgTest As String
            If AskToSaveCurrentFile Then
                MsgTest = Var.INI.ReadLanguageFile("[form.frmViewData]", "000001")
                ReturnResult = MsgBox(MsgTest, MsgBoxStyle.YesNoCancel)
                If ReturnResult = MsgBoxResult.Yes Then
                    fsResult = FileSaveAs()
                    If fsResult = False Then e.Cancel = True
                ElseIf ReturnResult = MsgBoxResult.Cancel Then
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the wait cursor whenever the tab control contains more than one control;
    ''' TabControl1_MouseDown sets it back.
    ''' </summary>
    Private Sub lwLogData_Invalidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs)
        ' see MSKB233773 for periodic changes in Tabcontrol1
        If TabControl1.Controls.Count > 1 Then
            Cursor = Cursors.WaitCursor
        End If
    End Sub

    ''' <summary>
    ''' Returns the cursor to default on any click in the tab control, ending the wait cursor set by
    ''' lwLogData_Invalidated.
    ''' </summary>
    Private Sub TabControl1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabControl1.MouseDown
        ' see MSKB233773 for periodic changes in Tabcontrol1
        Cursor = Cursors.Default
    End Sub

    Private Sub mnuShowHour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowHour.Click
        ' The zoom items each pass their own period to Chart1.ZoomArea; they change no menu state.
        Chart1.ZoomArea(RoChart.RoChart.eZoomArea.Hour)
    End Sub

    Private Sub mnuShowDay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowDay.Click
        Chart1.ZoomArea(RoChart.RoChart.eZoomArea.Day)
    End Sub

    Private Sub mnuShowWeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowWeek.Click
        Chart1.ZoomArea(RoChart.RoChart.eZoomArea.Week)
    End Sub

    Private Sub mnuShowMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowMonth.Click
        Chart1.ZoomArea(RoChart.RoChart.eZoomArea.Month)
    End Sub

    Private Sub mnuShowYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowYear.Click
        Chart1.ZoomArea(RoChart.RoChart.eZoomArea.Year)
    End Sub

    Private Sub mnuSynchFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSynchFirst.Click
        ' Each synch item checks itself and disables all six synch modes, itself included, leaving
        ' only Reset enabled until DoSynchReset runs.
        Chart1.SynchGraph(RoChart.RoChart.eSynchMode.First)
        mnuSynchFirst.Checked = True
        mnuSynchFirst.Enabled = False
        mnuSynchHour.Enabled = False
        mnuSynchDay.Enabled = False
        mnuSynchWeek.Enabled = False
        mnuSynchMonth.Enabled = False
        mnuSynchYear.Enabled = False
        mnuSynchReset.Enabled = True
    End Sub

    Private Sub mnuSynchHour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSynchHour.Click
        Chart1.SynchGraph(RoChart.RoChart.eSynchMode.Hour)
        mnuSynchHour.Checked = True
        mnuSynchFirst.Enabled = False
        mnuSynchHour.Enabled = False
        mnuSynchDay.Enabled = False
        mnuSynchWeek.Enabled = False
        mnuSynchMonth.Enabled = False
        mnuSynchYear.Enabled = False
        mnuSynchReset.Enabled = True
    End Sub

    Private Sub mnuSynchDay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSynchDay.Click
        Chart1.SynchGraph(RoChart.RoChart.eSynchMode.Day)
        mnuSynchDay.Checked = True
        mnuSynchFirst.Enabled = False
        mnuSynchHour.Enabled = False
        mnuSynchDay.Enabled = False
        mnuSynchWeek.Enabled = False
        mnuSynchMonth.Enabled = False
        mnuSynchYear.Enabled = False
        mnuSynchReset.Enabled = True
    End Sub

    Private Sub mnuSynchWeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSynchWeek.Click
        Chart1.SynchGraph(RoChart.RoChart.eSynchMode.Week)
        mnuSynchWeek.Checked = True
        mnuSynchFirst.Enabled = False
        mnuSynchHour.Enabled = False
        mnuSynchDay.Enabled = False
        mnuSynchWeek.Enabled = False
        mnuSynchMonth.Enabled = False
        mnuSynchYear.Enabled = False
        mnuSynchReset.Enabled = True
    End Sub

    Private Sub mnuSynchMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSynchMonth.Click
        Chart1.SynchGraph(RoChart.RoChart.eSynchMode.Month)
        mnuSynchMonth.Checked = True
        mnuSynchFirst.Enabled = False
        mnuSynchHour.Enabled = False
        mnuSynchDay.Enabled = False
        mnuSynchWeek.Enabled = False
        mnuSynchMonth.Enabled = False
        mnuSynchYear.Enabled = False
        mnuSynchReset.Enabled = True
    End Sub

    Private Sub mnuSynchYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSynchYear.Click
        Chart1.SynchGraph(RoChart.RoChart.eSynchMode.Year)
        mnuSynchYear.Checked = True
        mnuSynchFirst.Enabled = False
        mnuSynchHour.Enabled = False
        mnuSynchDay.Enabled = False
        mnuSynchWeek.Enabled = False
        mnuSynchMonth.Enabled = False
        mnuSynchYear.Enabled = False
        mnuSynchReset.Enabled = True
    End Sub

    ''' <summary>
    ''' Undoes the synch state: resets the chart, enables and unchecks all six modes, and disables
    ''' Reset again, which is the state the synch handlers expect before another mode is picked.
    ''' </summary>
    Private Sub DoSynchReset()
        Chart1.SynchReset()
        mnuSynchFirst.Enabled = True
        mnuSynchHour.Enabled = True
        mnuSynchDay.Enabled = True
        mnuSynchWeek.Enabled = True
        mnuSynchMonth.Enabled = True
        mnuSynchYear.Enabled = True

        mnuSynchFirst.Checked = False
        mnuSynchHour.Checked = False
        mnuSynchDay.Checked = False
        mnuSynchWeek.Checked = False
        mnuSynchMonth.Checked = False
        mnuSynchYear.Checked = False
        mnuSynchReset.Enabled = False
    End Sub

    Private Sub mnuSynchReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSynchReset.Click
        ' The menu item only calls DoSynchReset, so the chart and the menu state change together.
        DoSynchReset()
    End Sub

End Class
