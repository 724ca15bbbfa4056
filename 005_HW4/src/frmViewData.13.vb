' Copies list view contents to the clipboard as tab-separated text and prints a chosen set of tab
' pages as one print job. PrintTabs first adds up an estimated page count for every chosen tab,
' picking a counting helper by the tab's Tag string and feeding it a lines-per-page figure. It
' then prints, sending each PrintPage event to the page routine for the current tab. Form fields
' such as printFont, CurrentPrintTab, PrintRangePageCount and PrintRangePageTotalCount carry state
' between the counting pass and those page routines, so the font has to be set before counting
' starts.
Imports System.Drawing.Printing
Imports System.Text

Partial Public Class frmViewData
    Inherits System.Windows.Forms.Form

    Public Delegate Sub CloseFormEventEventHandler(ByVal SaveFile As Boolean)

    Private Structure tsHeaderInfo
        Dim ProzessName As String
        Dim DeviceName As String
        Dim DeviceSerialNr As String
        Dim DeviceVersion As String
        Dim ProbeInfo As String
        Dim Interval As TimeSpan
    End Structure

    'Statistischer Wert (verschiedene)
    Private Structure tsStatistik
        ''' <summary>
        ''' Every field is an array, so one structure holds a set of statistics; MinTime and MaxTime
        ''' sit beside MinValue and MaxValue.
        ''' </summary>
        Dim Length() As Integer
        Dim MinValue() As Single
        Dim MinTime() As Date
        Dim MaxValue() As Single
        Dim MaxTime() As Date
        Dim Mittelwert() As Single
        Dim StdAbweichung() As Single
        Dim MKT() As Single
    End Structure

    'Funktion zum Kopieren von Listeninhalt in Zwischenspeicher
    ' lv als Übergabe itemobjekt (Listview, Listbox,..)
    ' wenn ONLYSELECTEDS = TRUE , dann  wird nur selektierter Text übernommen
    ' sonst wird alles übernommen

    Private Sub ExportListViewItemsToClipboard(ByVal lv As ListView, ByVal onlySelecteds As Boolean)
        ' Any exception, including one from the clipboard, is logged with its stack trace and does
        ' not reach the caller.
        Try
            Dim sbHdr As New StringBuilder
            Dim sbData As New StringBuilder
            For z As Integer = 0 To lv.Columns.Count - 1
                sbHdr.Append(lv.Columns.Item(z).Text + vbTab)
            Next
            ' TrimEnd removes the trailing tab after the last column, and also any trailing blanks
            ' in that column's text.
            sbData.AppendLine(sbHdr.ToString.TrimEnd)
            For zi As Integer = 0 To lv.Items.Count - 1
                ' Or does not short-circuit; with onlySelecteds False every row passes, and with
                ' True only selected rows are copied.
                If lv.Items.Item(zi).Selected Or Not onlySelecteds Then
                    sbHdr = New StringBuilder
                    For za As Integer = 0 To lv.Columns.Count - 1
                        ' Each row needs a subitem for every column; a shorter row throws inside
                        ' the loop, the Catch logs it and nothing is copied.
                        sbHdr.Append(lv.Items.Item(zi).SubItems.Item(za).Text + vbTab)
                    Next
                    sbData.AppendLine(sbHdr.ToString.TrimEnd)
                End If
            Next
            ' The final Trim drops the line break after the last row.
            Clipboard.SetData(DataFormats.Text, sbData.ToString.Trim)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

#Region "Print Preview"

#End Region

    Private Sub PrintTabs(ByVal toPrintPages As List(Of TabPage))
        Using pdialog As New PrintDialog()
        Using pdoc As New PrintDocument()
        pdialog.Document = pdoc
        ' Only whole-job printing is offered, which matches the single page total computed across
        ' all tabs below.
        pdialog.AllowCurrentPage = False
        pdialog.AllowSelection = False
        pdialog.AllowSomePages = False
        pdialog.AllowPrintToFile = False
        pdialog.UseEXDialog = True

        ' The counting pass and the page routines both measure with printFont, so it is replaced
        ' before any count is made.
        If printFont IsNot Nothing Then printFont.Dispose()
        printFont = New Font("Arial", 10)

        Dim result As DialogResult = pdialog.ShowDialog()
        Dim lineCount As Integer
        Dim pageCount As Integer
        Dim nl As Integer
        Dim ns As Integer
        Dim SigCnt As Integer

        If (result = DialogResult.OK) Then
            pageCount = 0
            'Temporär zu zählende Seiten aufsummieren
            For Each tp As TabPage In toPrintPages
                If tp.Tag = "DATA-TAB" Then
                    ' Lines per page come from the default page settings before printing starts,
                    ' and every tab type uses the same figure.
                    lineCount = CalcLinesPerPageForTablePage(pdoc.DefaultPageSettings.Bounds.Height, pdoc.DefaultPageSettings.Margins.Top, pdoc.DefaultPageSettings.Margins.Bottom, printFont.Height)
                    pageCount = pageCount + CalcPageCountForTable(lineCount, tp)
                ElseIf tp.Tag = "NOTE-TAB" Then
                    nl = CalcLinesPerPageForTablePage(pdoc.DefaultPageSettings.Bounds.Height, pdoc.DefaultPageSettings.Margins.Top, pdoc.DefaultPageSettings.Margins.Bottom, printFont.Height)
                    pageCount = pageCount + CalcPageCountForNotes(nl)
                ElseIf tp.Tag = "STA-TAB" Then
                    ns = CalcLinesPerPageForTablePage(pdoc.DefaultPageSettings.Bounds.Height, pdoc.DefaultPageSettings.Margins.Top, pdoc.DefaultPageSettings.Margins.Bottom, printFont.Height)
                    pageCount = pageCount + CalcPageCountForStatistics(ns)
                ElseIf tp.Tag = "SIG-TAB" Then
                    SigCnt = CalcLinesPerPageForTablePage(pdoc.DefaultPageSettings.Bounds.Height, pdoc.DefaultPageSettings.Margins.Top, pdoc.DefaultPageSettings.Margins.Bottom, printFont.Height)
                    pageCount = pageCount + CalcPageCountForSignature(SigCnt)
                ElseIf tp.Tag = "CHART-TAB" Then
                    Dim ChartHeaderLl As Integer = CalcLinesPerPageForTablePage(pdoc.DefaultPageSettings.Bounds.Height, pdoc.DefaultPageSettings.Margins.Top, pdoc.DefaultPageSettings.Margins.Bottom, printFont.Height)
                    ' The chart title is built here, and CreateChartFooterLines returns a footer
                    ' line count. Above 16 lines the chart is counted over several pages,
                    ' otherwise as one page.
                    ChartTitleLine = CreateChartHeaderText()

                    Dim ChartFooterlai As Integer = CreateChartFooterLines()

                    If ChartFooterlai > 16 Then
                        pageCount = pageCount + CalcPageCountForChart(ChartHeaderLl)
                    Else
                        pageCount = pageCount + 1
                    End If
                End If
            Next

            ' Page numbering in the page routines starts at 1 out of this estimated total.
            PrintRangePageTotalCount = pageCount
            PrintRangePageCount = 1
            ' The lambda captures this local enumerator variable, so its MoveNext calls advance
            ' the same enumerator that picked the first tab here.
            Dim tpEnum As List(Of TabPage).Enumerator = toPrintPages.GetEnumerator()
            tpEnum.MoveNext()
            CurrentPrintTab = tpEnum.Current
            AddHandler pdoc.PrintPage, Sub(s, e)
                                           If CurrentPrintTab.Tag = "DATA-TAB" Then
                                               pd_PrintPage(Me, e)
                                           ElseIf CurrentPrintTab.Tag = "NOTE-TAB" Then
                                               pd_PrintNotesPage(Me, e)
                                           ElseIf CurrentPrintTab.Tag = "STA-TAB" Then
                                               pd_PrintStaPage(Me, e)
                                           ElseIf CurrentPrintTab.Tag = "SIG-TAB" Then
                                               pd_PrintSigPage(Me, e)
                                           ElseIf CurrentPrintTab.Tag = "CHART-TAB" Then
                                               ChartTitleLine = CreateChartHeaderText()
                                               Dim ChartFooterli As Integer = CreateChartFooterLines()
                                               ' This uses the same threshold of 16 footer lines as
                                               ' the counting pass, so the printed layout matches
                                               ' the counted pages.
                                               If ChartFooterli > 16 Then
                                                   pd_PrintChart2(Me, e)
                                               Else
                                                   pd_PrintChart(Me, e)
                                               End If
                                           End If
                                           PrintRangePageCount = PrintRangePageCount + 1
                                           ' When a tab's routine reports no more pages, the next
                                           ' tab becomes current and HasMorePages is forced True
                                           ' to keep the job going. After the last tab the shared
                                           ' state is reset.
                                           If Not e.HasMorePages Then
                                               If tpEnum.MoveNext() Then
                                                   CurrentPrintTab = tpEnum.Current
                                                   e.HasMorePages = True 'Damit neue Seite gedruckt wird
                                               Else
                                                   CurrentPrintTab = Nothing
                                                   PrintRangePageTotalCount = 0
                                                   PrintRangePageCount = 0
                                               End If
                                           End If
                                       End Sub
            ' Print raises PrintPage again and again until a handler leaves HasMorePages False.
            pdoc.Print()
        End If
        End Using
        End Using

    End Sub
    Private Function CalcLinesPerPageForTablePage(ByVal pageHeight As Integer, ByVal topMargin As Integer, ByVal bottomMargin As Integer, ByVal fontHeight As Integer) As Integer

        Dim useful As Integer = pageHeight - topMargin - bottomMargin
        Dim lpp As Double = useful / fontHeight
        ' Two lines are held back from the rounded figure. Example: a height of 1100 with margins
        ' of 100 and 100 at font height 16 gives 900 / 16 = 56.25, which rounds to 56, so 54
        ' lines. Math.Round uses banker's rounding here, so 56.5 also becomes 56.
        CalcLinesPerPageForTablePage = CInt(Math.Round(lpp, 0) - 2)

    End Function
    Private Function CalcLinesPerPageForNotesPage(ByVal ev As PrintPageEventArgs) As Integer
        Dim linesPerPage As Single
        ' This holds the printable height from MarginBounds, not a margin, and it is measured with
        ' the event's own Graphics.
        Dim bottomMargin As Integer = ev.MarginBounds.Height

        ' Calculate the lines per page based on the PrintPageEventArgs.MarginBounds.Height.
        Dim lineHeight As Single = Me.printFont.GetHeight(ev.Graphics)
        linesPerPage = bottomMargin / lineHeight

        Return CInt(Math.Round(CDbl(linesPerPage)) - 2)
    End Function
    Private Function CalcPageCountForTable(ByVal LinesPerPage As Integer, ByVal tp As TabPage) As Integer

        Dim headerLinesCnt As Integer
        Dim itemsCnt As Integer
        Dim linesNeeded As Double
        ' Index minus 1 maps a tab to its slot in txtDataHeader and lwDataTables, so data tabs are
        ' expected from index 1 on.
        headerLinesCnt = Me.txtDataHeader(Me.TabControl1.TabPages.IndexOf(tp) - 1).Lines.Length
        itemsCnt = Me.lwDataTables(Me.TabControl1.TabPages.IndexOf(tp) - 1).Items.Count + 10
        ' Example: 5 header lines plus 100 items plus 10 spare lines gives 115 lines; at 54 lines
        ' per page that is about 2.13, so 3 pages.
        linesNeeded = CDbl(headerLinesCnt + itemsCnt) / CDbl(LinesPerPage)
        Return CInt(Math.Ceiling(linesNeeded))
    End Function
    Private Function CalcPageCountForNotes(ByVal lpp As Single) As Integer
        ' Ten spare lines are added before dividing. Example: 50 note lines at 54 per page gives
        ' 60 / 54, so 2 pages.
        Return (CInt(Math.Ceiling(CSng((Me.NotesText.Lines.Length + 10) / lpp))))
    End Function
    Private Function CalcPageCountForStatistics(ByVal lpp As Single) As Integer
        Return (CInt(Math.Ceiling(CSng((Me.StatisticText.Lines.Length + 10) / lpp))))
    End Function
    Private Function CalcPageCountForSignature(ByVal lpp As Single) As Integer
        Return (CInt(Math.Ceiling(CSng((Me.SignatureText.Lines.Length + 10) / lpp))))
    End Function
    Private Function CalcPageCountForChart(ByVal lpp As Single) As Integer
        Dim minPages As Integer = 1
        ' Without footer lines the chart takes one page. Otherwise the footer pages come first,
        ' plus one more page. Example: 60 footer lines at 54 per page gives 2 + 1 = 3.
        If Not ChartFooterLines Is Nothing Then
            minPages = CInt(Math.Ceiling(CDbl(ChartFooterLines.Count / lpp)) + 1)
        End If

        Return minPages
    End Function

#Region "Datenimportroutinen"

    ''' <summary>
    ''' The explicit integer values tie each file kind to a fixed number.
    ''' </summary>
    Public Enum eFileType As Integer
        TextFile = 0
        BinaryFile = 1
    End Enum
#End Region

End Class
