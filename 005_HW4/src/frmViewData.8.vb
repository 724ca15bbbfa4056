' Draws printed pages for this form's chart, signature text, notes text and statistics text, and
' sets up printing of a data table through a print dialog. Each pd_ handler is meant to be
' attached to a PrintDocument's PrintPage event and draws one page per call. The multi-page
' handlers keep their line pointer and page number in Static locals, so each call continues where
' the previous one stopped, and they reset both once they report no further pages. The text
' handlers print the body lines followed by ten lines from GetFooterLine. Every page ends with a
' bottom row of the current date on the left, a centered string and a right-aligned string, and
' all text is drawn with the shared printFont.
Partial Public Class frmViewData
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Prints the chart on one page: an optional centered title, the chart image rotated to
    ''' portrait, all footer lines below it, then the bottom row.
    ''' </summary>
    Private Sub pd_PrintChart(sender As Object, ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim ChartFooterLinesPointer As Integer
        Dim printLine As String
        Dim yPos As Single = 0
        Dim xStart As Single = ev.MarginBounds.Left
        Dim xPos As Single
        Dim yStart As Single = ev.MarginBounds.Top
        ChartFooterLinesPointer = 0

        Try
            'Ersten Text schreiben
            If ChartTitleLine > "" Then
                Dim TitleToPrint As String = ChartTitleLine

                yPos = yStart + (0 * printFont.GetHeight(ev.Graphics))
                ' Centers the title between the margins by taking the midpoint and subtracting
                ' half the measured text width, e.g. margins 100 and 800 give a midpoint of 450,
                ' so a 200-wide title starts at x = 350.
                xPos = ev.MarginBounds.Left + ((ev.MarginBounds.Right - ev.MarginBounds.Left) / 2) - (ev.Graphics.MeasureString(TitleToPrint, printFont).Width / 2)
                ev.Graphics.DrawString(TitleToPrint, printFont, Brushes.Black, xPos, yPos, New StringFormat)
            Else
                ' With no title, yPos is placed 30 above the top margin so that the image, drawn
                ' at yPos + 30, starts exactly on the top margin.
                yPos = yStart - 30
            End If

            ' Reserves one font height per footer line plus four more for the gap and bottom row,
            ' e.g. a margin height of 1000 with 3 footer lines and a 16-unit font leaves 1000 -
            ' 7*16 = 888 for the image; the result is converted to Integer.
            Dim availablePageHeight As Integer = ev.MarginBounds.Height - ((If(ChartFooterLines Is Nothing, 0, ChartFooterLines.Count) + 4) * printFont.GetHeight(ev.Graphics))
            Dim bmp As New Bitmap(Chart1.Width, Chart1.Height)
            Chart1.DrawToBitmap(bmp, New Rectangle(0, 0, Chart1.Width, Chart1.Height))
            ' The on-screen chart is rendered at its own size and then turned a quarter turn, so
            ' its width and height trade places on paper.
            bmp.RotateFlip(RotateFlipType.Rotate270FlipNone)
            ' Scales the printed width to 1000 units per chart width, capped at 780, e.g. a
            ' 1200x600 chart prints 500 wide while an 800x900 one would give 1125 and is capped.
            ' The height always fills availablePageHeight, so the image is stretched independently
            ' in each direction, and x = 50 is in page coordinates rather than relative to the
            ' margin.
            Dim width As Integer = CInt(Math.Min(Chart1.Height * (1000 / Chart1.Width), 780))
            ev.Graphics.DrawImage(bmp, New Rectangle(50, CInt(yPos + 30), width, availablePageHeight))
            bmp.Dispose()
            ' Moves below the image plus one blank line; this is where the footer lines start.
            yPos += 30 + availablePageHeight + printFont.GetHeight(ev.Graphics)

            If Not ChartFooterLines Is Nothing Then
                Do While ChartFooterLinesPointer < ChartFooterLines.Count
                    printLine = ChartFooterLines(ChartFooterLinesPointer)
                    ev.Graphics.DrawString(printLine, printFont, Brushes.Black, xStart, yPos, New StringFormat)
                    yPos += printFont.GetHeight(ev.Graphics)
                    ChartFooterLinesPointer += 1
                Loop
            End If

            printLine = Now.ToString
            ' The bottom row sits one line above the bottom margin, and the date, centered string
            ' and version share that y position.
            yPos = ev.MarginBounds.Bottom - printFont.GetHeight(ev.Graphics)
            ev.Graphics.DrawString(printLine, printFont, Brushes.Black, xStart, yPos, New StringFormat)

            ' Two stored numeric values, padded to two and eight digits and joined by a hyphen,
            ' are printed centered in the bottom row.
            printLine = Format(IniFile.StrLiscense.ByLiscenseID, "00") & "-" & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000")
            xPos = ev.MarginBounds.Left + ((ev.MarginBounds.Right - ev.MarginBounds.Left) / 2) - (ev.Graphics.MeasureString(printLine, printFont).Width / 2)
            ev.Graphics.DrawString(printLine, printFont, Brushes.Black, xPos, yPos, New StringFormat)


            Dim introText As String

            ' The right-aligned text is "V" followed by the file version of the running assembly.
            introText = ("V") & FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).FileVersion
            xPos = ev.MarginBounds.Right - (ev.Graphics.MeasureString(introText, printFont).Width)
            ev.Graphics.DrawString(introText, printFont, Brushes.Black, xPos, yPos, New StringFormat)

            ' This handler never asks for another page.
            ev.HasMorePages = False

        Catch ex As Exception
            ' Errors are only logged, so the print job ends with whatever was already drawn on the
            ' page.
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub
    ''' <summary>
    ''' Prints the chart across several pages: page 1 carries a header line and the chart, later
    ''' pages carry the footer lines, and every page gets the bottom row. The Static counters
    ''' persist between PrintPage calls and between print jobs until the last page resets them.
    ''' </summary>
    Private Sub pd_PrintChart2(sender As Object, ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim printLine As String
        Dim LinesPagePart As Single = 0
        Dim lineCnt As Integer = 2
        Dim xStart As Single = ev.MarginBounds.Left
        Dim xPos As Single
        Dim yPos As Single = ev.MarginBounds.Top
        Dim yStart As Single = ev.MarginBounds.Top
        Static PageNrChart As Integer = 1
        Static ChartFooterLinesPointer As Integer = 0

        Try
            ' Both the lines per page and the total page count come from helper calculations, and
            ' the total is only used for the "x/y" label.
            LinesPagePart = CalcLinesPerPageForNotesPage(ev)
            Dim PageTotalCount As Integer = CalcPageCountForChart(LinesPagePart)

            ' Print the top line
            Dim PageCurrentAndTotal As String

            PageCurrentAndTotal = ""
            ' When PrintRangePageTotalCount is zero this handler numbers its own pages; otherwise
            ' the numbers set elsewhere are printed instead of PageNrChart.
            If PrintRangePageTotalCount = 0 Then
                PageCurrentAndTotal = Format(PageNrChart, "0") & "/" & Format(PageTotalCount, "0")
            Else
                PageCurrentAndTotal = Format(PrintRangePageCount, "0") & "/" & Format(PrintRangePageTotalCount, "0")
            End If
            ' The header is a language-file text followed by the page label, e.g. "<text> 2/3".
            printLine = INI.ReadLanguageFile("[form.frmViewData]", "000020") & " " & PageCurrentAndTotal

            'Print centered
            yPos = yStart + (0 * printFont.GetHeight(ev.Graphics))
            xPos = ev.MarginBounds.Left + ((ev.MarginBounds.Right - ev.MarginBounds.Left) / 2) - (ev.Graphics.MeasureString(printLine, printFont).Width / 2)
            ev.Graphics.DrawString(printLine, printFont, Brushes.Black, xPos, yPos, New StringFormat)


            'When on the first page of the chart then draw the chart
            If PageNrChart = 1 Then
                Dim bmp As New Bitmap(Chart1.Width, Chart1.Height)
                Chart1.DrawToBitmap(bmp, New Rectangle(0, 0, Chart1.Width, Chart1.Height))
                bmp.RotateFlip(RotateFlipType.Rotate270FlipNone)
                Dim width As Integer = CInt(Math.Min(Chart1.Height * (1000 / Chart1.Width), 780))
                ' The chart spans from 30 below the top margin to 30 above the bottom margin and
                ' keeps the same width rule as pd_PrintChart.
                ev.Graphics.DrawImage(bmp, New Rectangle(50, CInt(yPos + 30), width, ev.MarginBounds.Height - 60))
                bmp.Dispose()
            End If

            'Footer
            If Not ChartFooterLines Is Nothing And PageNrChart > 1 Then
                ' lineCnt starts at 2, which keeps the header line and a gap free, so at 50 lines
                ' per page each later page holds 48 footer lines.
                Do While lineCnt < LinesPagePart And ChartFooterLinesPointer < ChartFooterLines.Count
                    printLine = ChartFooterLines(ChartFooterLinesPointer)
                    yPos = yStart + (lineCnt * printFont.GetHeight(ev.Graphics))
                    ev.Graphics.DrawString(printLine, printFont, Brushes.Black, xStart, yPos, New StringFormat)
                    lineCnt += 1
                    ChartFooterLinesPointer += 1
                Loop
            End If

            'Print the Date
            printLine = Now.ToString
            yPos = ev.MarginBounds.Bottom - printFont.GetHeight(ev.Graphics)
            ev.Graphics.DrawString(printLine, printFont, Brushes.Black, xStart, yPos, New StringFormat)

            'Print Liscense in the center
            printLine = Format(IniFile.StrLiscense.ByLiscenseID, "00") & "-" & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000")
            xPos = ev.MarginBounds.Left + ((ev.MarginBounds.Right - ev.MarginBounds.Left) / 2) - (ev.Graphics.MeasureString(printLine, printFont).Width / 2)
            ev.Graphics.DrawString(printLine, printFont, Brushes.Black, xPos, yPos, New StringFormat)

            'Print the Version
            Dim introText As String

            introText = ("V") & FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).FileVersion
            xPos = ev.MarginBounds.Right - (ev.Graphics.MeasureString(introText, printFont).Width)
            ev.Graphics.DrawString(introText, printFont, Brushes.Black, xPos, yPos, New StringFormat)
            ' The page number advances before the continuation check, so the next call sees the
            ' following page number.
            PageNrChart += 1

            ' Pages continue while footer lines remain, e.g. 60 footer lines at 48 per page give
            ' page 1 (chart), page 2 (48 lines) and page 3 (12 lines); with no footer lines the
            ' job is a single page.
            If Not ChartFooterLines Is Nothing AndAlso ChartFooterLinesPointer < ChartFooterLines.Count Then
                ev.HasMorePages = True
                Exit Sub
            Else
                ev.HasMorePages = False
                'Re-Start
                ChartFooterLinesPointer = 0
                PageNrChart = 1
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Prints the signature text followed by ten footer lines, paging through them with Static
    ''' state shared across PrintPage calls.
    ''' </summary>
    Private Sub pd_PrintSigPage(sender As Object, ev As System.Drawing.Printing.PrintPageEventArgs)
        Static SignaturePageCounter As Integer = 1
        Dim printLine As String
        Dim LinesPerPageForNotes As Single = 0
        Static SignatureLinesPointer As Integer = 0
        Dim lineCnt As Integer = 0
        Dim xPos As Single = ev.MarginBounds.Left
        Dim yPos As Single = ev.MarginBounds.Top
        Dim yStart As Single = ev.MarginBounds.Top

        Try

            LinesPerPageForNotes = CalcLinesPerPageForNotesPage(ev)
            Dim pageCount As Integer = CalcPageCountForSignature(LinesPerPageForNotes)
            ' The pointer counts virtual lines: 0 to Lines.Length - 1 are signature lines and the
            ' next ten are footer lines, e.g. 80 signature lines at 45 per page give 90 lines over
            ' 2 pages.
            While lineCnt < LinesPerPageForNotes And SignatureLinesPointer < (SignatureText.Lines.Length + 10)
                'When the SignatureLinesPointer < SignatureTextLines then print else print the Footer
                If SignatureLinesPointer < SignatureText.Lines.Length Then
                    printLine = SignatureText.Lines(SignatureLinesPointer)
                Else
                    ' Temporarily turns the pointer into a footer index and then restores it, e.g.
                    ' with 25 text lines a pointer of 27 fetches GetFooterLine(2).
                    SignatureLinesPointer -= SignatureText.Lines.Length
                    printLine = GetFooterLine(SignatureLinesPointer)
                    SignatureLinesPointer += SignatureText.Lines.Length
                End If
                yPos = yStart + (lineCnt * printFont.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(printLine, printFont, Brushes.Black, xPos, yPos, New StringFormat)
                lineCnt += 1
                SignatureLinesPointer += 1
            End While
            'Print the Date
            printLine = Now.ToString
            yPos = ev.MarginBounds.Bottom - printFont.GetHeight(ev.Graphics)
            ev.Graphics.DrawString(printLine, printFont, Brushes.Black, xPos, yPos, New StringFormat)

            'Print the Page x of y
            Dim PageCurrentAndTotal As String

            ' As in the other handlers, a nonzero PrintRangePageTotalCount replaces this handler's
            ' own page numbering.
            If PrintRangePageTotalCount = 0 Then
                PageCurrentAndTotal = Format(SignaturePageCounter, "0") & "/" & Format(pageCount, "0")
            Else
                PageCurrentAndTotal = Format(PrintRangePageCount, "0") & "/" & Format(PrintRangePageTotalCount, "0")
            End If

            'Print centered
            xPos = ev.MarginBounds.Left + ((ev.MarginBounds.Right - ev.MarginBounds.Left) / 2) - (ev.Graphics.MeasureString(PageCurrentAndTotal, printFont).Width / 2)
            ev.Graphics.DrawString(PageCurrentAndTotal, printFont, Brushes.Black, xPos, yPos, New StringFormat)

            printLine = TabControl1.SelectedTab.Text
            ' When SignatureTab exists and the signature box has a red background, the
            ' right-aligned tab name is wrapped in a language-file text, giving "<text>! (<tab
            ' name>)".
            If SignatureTab IsNot Nothing AndAlso SignatureText.BackColor = Color.Red Then
                printLine = INI.ReadLanguageFile("[form.frmShowTextFile]", "000022") & "! (" & printLine & ")"
            End If

            'Print right-aligned
            xPos = ev.MarginBounds.Right - (ev.Graphics.MeasureString(printLine, printFont).Width)
            ev.Graphics.DrawString(printLine, printFont, Brushes.Black, xPos, yPos, New StringFormat)


            SignaturePageCounter += 1

            ' Printing continues until the pointer has passed all text lines plus the ten footer
            ' lines; at that point the Static state is reset for the next job.
            If SignatureLinesPointer < (SignatureText.Lines.Length + 10) Then
                ev.HasMorePages = True
                Exit Sub
            Else
                ev.HasMorePages = False
                'Re-Start
                SignatureLinesPointer = 0
                SignaturePageCounter = 1
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Prints the notes text with the same virtual-line scheme as the signature page (text lines
    ''' first, then ten footer lines), but without the red-background marker.
    ''' </summary>
    Private Sub pd_PrintNotesPage(sender As Object, ev As System.Drawing.Printing.PrintPageEventArgs)
        Static NotesPageCounter As Integer = 1
        Dim printLine As String
        Dim LinesPerPageForNotes As Single = 0
        Static NotesLinesPointer As Integer = 0
        Dim lineCnt As Integer = 0
        Dim xPos As Single = ev.MarginBounds.Left
        Dim yPos As Single = ev.MarginBounds.Top
        Dim yStart As Single = ev.MarginBounds.Top

        Try

            LinesPerPageForNotes = CalcLinesPerPageForNotesPage(ev)
            Dim pageCount As Integer = CalcPageCountForNotes(LinesPerPageForNotes)
            While lineCnt < LinesPerPageForNotes And NotesLinesPointer < (NotesText.Lines.Length + 10)
                'When the NotesLinesPointer < NotesTextLines then print else print the Footer
                If NotesLinesPointer < NotesText.Lines.Length Then
                    printLine = NotesText.Lines(NotesLinesPointer)
                Else
                    ' Converts the pointer into a 0-9 footer index for GetFooterLine and restores
                    ' it straight afterwards.
                    NotesLinesPointer -= Me.NotesText.Lines.Length
                    printLine = GetFooterLine(NotesLinesPointer)
                    NotesLinesPointer += NotesText.Lines.Length
                End If
                yPos = yStart + (lineCnt * printFont.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(printLine, printFont, Brushes.Black, xPos, yPos, New StringFormat)
                lineCnt += 1
                NotesLinesPointer += 1
            End While
            'Print the Date
            printLine = Now.ToString
            yPos = ev.MarginBounds.Bottom - printFont.GetHeight(ev.Graphics)
            ev.Graphics.DrawString(printLine, printFont, Brushes.Black, xPos, yPos, New StringFormat)

            'Print the Page x of y
            Dim PageCurrentAndTotal As String

            If PrintRangePageTotalCount = 0 Then
                PageCurrentAndTotal = Format(NotesPageCounter, "0") & "/" & Format(pageCount, "0")
            Else
                PageCurrentAndTotal = Format(PrintRangePageCount, "0") & "/" & Format(PrintRangePageTotalCount, "0")
            End If

            'Print centered
            xPos = ev.MarginBounds.Left + ((ev.MarginBounds.Right - ev.MarginBounds.Left) / 2) - (ev.Graphics.MeasureString(PageCurrentAndTotal, printFont).Width / 2)
            ev.Graphics.DrawString(PageCurrentAndTotal, printFont, Brushes.Black, xPos, yPos, New StringFormat)

            printLine = TabControl1.SelectedTab.Text

            'Print right-aligned
            xPos = ev.MarginBounds.Right - (ev.Graphics.MeasureString(printLine, printFont).Width)
            ev.Graphics.DrawString(printLine, printFont, Brushes.Black, xPos, yPos, New StringFormat)
            NotesPageCounter += 1

            ' Further pages are requested until NotesText.Lines.Length + 10 lines have been drawn,
            ' and then the counters are reset.
            If NotesLinesPointer < (NotesText.Lines.Length + 10) Then
                ev.HasMorePages = True
                Exit Sub
            Else
                ev.HasMorePages = False
                'Re-Start
                NotesLinesPointer = 0
                NotesPageCounter = 1
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Prints the statistics text with a centered header on every page, followed by ten footer
    ''' lines, using Static paging state.
    ''' </summary>
    Private Sub pd_PrintStaPage(sender As Object, ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim printLine As String
        Dim LinesPerPageForNotes As Single = 0
        Dim SpezialTxt As String
        Static StatisticPageCounter As Integer = 1
        Static StatisticLinesPointer As Integer = 0
        Dim lineCnt As Integer = 2
        Dim xStart As Single = ev.MarginBounds.Left
        Dim xPos As Single
        Dim yPos As Single = ev.MarginBounds.Top
        Dim yStart As Single = ev.MarginBounds.Top

        Try
            ' As a side effect, each page sets the on-screen chart header to the selected tab's
            ' text.
            Chart1.Header.Text = TabControl1.SelectedTab.Text

            ' The header starts with the text of tab page 1 and appends every later tab tagged
            ' "DATA-TAB", joined with " / ", so at least two tab pages must exist.
            SpezialTxt = Me.TabControl1.TabPages(1).Text
            For i As Integer = 2 To Me.TabControl1.TabCount - 1
                If Me.TabControl1.TabPages(i).Tag = "DATA-TAB" Then
                    SpezialTxt = SpezialTxt & " / " & Me.TabControl1.TabPages(i).Text
                End If
            Next

            LinesPerPageForNotes = CalcLinesPerPageForNotesPage(ev)
            Dim pageCount As Integer = CalcPageCountForStatistics(LinesPerPageForNotes)
            'Print Header
            xPos = ev.MarginBounds.Left + ((ev.MarginBounds.Right - ev.MarginBounds.Left) / 2) - (ev.Graphics.MeasureString(SpezialTxt, printFont).Width / 2)
            ev.Graphics.DrawString(SpezialTxt, printFont, Brushes.Black, xPos, yStart, New StringFormat)

            ' lineCnt starts at 2 so that body lines sit below the header, which is redrawn at the
            ' top margin on every page.
            While lineCnt < LinesPerPageForNotes And StatisticLinesPointer < (StatisticText.Lines.Length + 10)
                'When the StatisticLinesPointer < StatisticText then print else print the Footer
                If StatisticLinesPointer < StatisticText.Lines.Length Then
                    printLine = StatisticText.Lines(StatisticLinesPointer)
                Else
                    ' Same pointer-to-footer-index conversion as in the other text handlers.
                    StatisticLinesPointer -= StatisticText.Lines.Length
                    printLine = GetFooterLine(StatisticLinesPointer)
                    StatisticLinesPointer += StatisticText.Lines.Length
                End If
                yPos = yStart + (lineCnt * printFont.GetHeight(ev.Graphics))
                ev.Graphics.DrawString(printLine, printFont, Brushes.Black, xStart, yPos, New StringFormat)
                lineCnt += 1
                StatisticLinesPointer += 1
            End While

            'Print the Date
            printLine = Now.ToString
            yPos = ev.MarginBounds.Bottom - printFont.GetHeight(ev.Graphics)
            ev.Graphics.DrawString(printLine, printFont, Brushes.Black, xStart, yPos, New StringFormat)

            'Print the Page x of y
            Dim PageCurrentAndTotal As String

            If PrintRangePageTotalCount = 0 Then
                PageCurrentAndTotal = Format(StatisticPageCounter, "0") & "/" & Format(pageCount, "0")
            Else
                PageCurrentAndTotal = Format(PrintRangePageCount, "0") & "/" & Format(PrintRangePageTotalCount, "0")
            End If

            'Print centered
            xPos = ev.MarginBounds.Left + ((ev.MarginBounds.Right - ev.MarginBounds.Left) / 2) - (ev.Graphics.MeasureString(PageCurrentAndTotal, printFont).Width / 2)
            ev.Graphics.DrawString(PageCurrentAndTotal, printFont, Brushes.Black, xPos, yPos, New StringFormat)

            printLine = TabControl1.SelectedTab.Text

            'Print right-aligned
            xPos = ev.MarginBounds.Right - (ev.Graphics.MeasureString(printLine, printFont).Width)
            ev.Graphics.DrawString(printLine, printFont, Brushes.Black, xPos, yPos, New StringFormat)


            StatisticPageCounter += 1

            ' Stops after StatisticText.Lines.Length + 10 virtual lines and resets the Static
            ' counters for the next job.
            If StatisticLinesPointer < (StatisticText.Lines.Length + 10) Then
                ev.HasMorePages = True
                Exit Sub
            Else
                ev.HasMorePages = False
                'Re-Start
                StatisticLinesPointer = 0
                StatisticPageCounter = 1
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Builds a new PrintDocument, shows a print dialog limited to the computed page range and
    ''' prints with the handler that matches the chosen range. A fresh document is created on each
    ''' call, so handlers never stack on one document.
    ''' </summary>
    Private Sub PrintTable()
        Dim LinesPerPageForTablePage As Integer
        Dim PageTotalCount As Integer
        Try
            Dim pdocListData As New System.Drawing.Printing.PrintDocument

            ' Sets the shared printFont that the PrintPage handlers draw with.
            printFont = New Font("Arial", 10)

            Dim PrintListDialog As New PrintDialog
            PrintListDialog.Document = pdocListData
            ' The list for a tab sits one index below that tab's position, so CurrentPrintTab must
            ' not be the first tab. The Selection option is offered only when rows are selected.
            If lwDataTables(TabControl1.TabPages.IndexOf(CurrentPrintTab) - 1).SelectedItems.Count > 0 Then
                PrintListDialog.AllowSelection = True
            End If

            ' PrintDocument margins are in hundredths of an inch, so this sets half an inch at the
            ' top, bottom and right and one inch on the left.
            pdocListData.DefaultPageSettings.Margins.Top = 50
            pdocListData.DefaultPageSettings.Margins.Bottom = 50
            pdocListData.DefaultPageSettings.Margins.Left = 100
            pdocListData.DefaultPageSettings.Margins.Right = 50

            ' Lines per page come from the page height minus both margins, divided by the font
            ' height. That result drives the table's total page count, which becomes the dialog's
            ' default and allowed range.
            LinesPerPageForTablePage = CalcLinesPerPageForTablePage(pdocListData.DefaultPageSettings.Bounds.Height, pdocListData.DefaultPageSettings.Margins.Top,
                                                                    pdocListData.DefaultPageSettings.Margins.Bottom, printFont.Height)
            PageTotalCount = CalcPageCountForTable(LinesPerPageForTablePage, CurrentPrintTab)
            PrintListDialog.PrinterSettings.FromPage = 1
            PrintListDialog.PrinterSettings.MinimumPage = 1
            PrintListDialog.PrinterSettings.ToPage = PageTotalCount
            PrintListDialog.PrinterSettings.MaximumPage = PageTotalCount
            PrintListDialog.AllowSomePages = True
            PrintListDialog.UseEXDialog = True

            Dim res As DialogResult = PrintListDialog.ShowDialog()
            If res = Windows.Forms.DialogResult.OK Then
                ' A Selection range prints only the selected rows, a SomePages range prints only
                ' the chosen pages, and any other range prints the whole table.
                If PrintListDialog.PrinterSettings.PrintRange = Drawing.Printing.PrintRange.Selection Then
                    AddHandler pdocListData.PrintPage, AddressOf pd_PrintSelected
                    pdocListData.Print()
                ElseIf PrintListDialog.PrinterSettings.PrintRange = Drawing.Printing.PrintRange.SomePages Then
                    AddHandler pdocListData.PrintPage, AddressOf pd_PrintSelectedPages
                    pdocListData.Print()
                Else
                    AddHandler pdocListData.PrintPage, AddressOf pd_PrintPage
                    pdocListData.Print()
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            ' After logging, the user sees a localized error text from the language file.
            MessageBox.Show(INI.ReadLanguageFile("[form.frmViewData]", "000008"))
        End Try

    End Sub

End Class
