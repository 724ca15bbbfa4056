''' <summary>
''' Prints a ListView's rows as tab-separated text lines between optional header and footer lines,
''' and puts the print time, the page number and a filename along the bottom of every page.
''' PrintData sets the font, margins and page metrics, can show a print dialog, and then has
''' GeneratePrintData flatten the header, the rows (all or only the selected ones) and the footer
''' into DataToPrint, using MakeString for each row. The PrintPage handler pd_Print walks
''' DataToPrint one page at a time. It keeps its place in Static variables that go back to the start
''' only when a job ends. Set Data before calling PrintData, because every path reads it.
''' </summary>
Public Class PrintTable

    Private m_Filename As String
    Private m_HeaderLines() As String
    Private m_FooterLines() As String
    Private m_Data As ListView
    Private m_FontSize As Integer = 8
    Private m_TabStop As Integer = 20

    Private PrintFont As Font
    ''' <summary>
    ''' Every page holds LinesPerPage rows, but only LinesPerPage - 2 of them carry data, which
    ''' leaves room for the bottom date/page/filename line.
    ''' </summary>
    Private PageCount, LinesPerPage As Integer
    ''' <summary>
    ''' Holds one string per printed line, in the order header, rows, footer. It is rebuilt on each
    ''' print.
    ''' </summary>
    Private DataToPrint As New ArrayList
    ''' <summary>
    ''' Captured once per PrintData call, so every page of a job shows the same time.
    ''' </summary>
    Private PrintDate As Date

    Private pd As Printing.PrintDocument

#Region "Property(Set)"

    Public WriteOnly Property Filename() As String
        Set(ByVal Value As String)
            m_Filename = Value
        End Set
    End Property

    Public WriteOnly Property HeaderLines() As String()
        Set(ByVal Value() As String)
            m_HeaderLines = Value
        End Set
    End Property

    Public WriteOnly Property FooterLines() As String()
        Set(ByVal Value() As String)
            m_FooterLines = Value
        End Set
    End Property

    Public WriteOnly Property Data() As ListView
        Set(ByVal Value As ListView)
            m_Data = Value
        End Set
    End Property

    Public WriteOnly Property FontSize() As Integer
        Set(ByVal Value As Integer)
            m_FontSize = Value
        End Set
    End Property

    Public WriteOnly Property TabStop() As Integer
        Set(ByVal Value As Integer)
            m_TabStop = Value
        End Set
    End Property

#End Region


#Region "Print Table"
    Public Sub PrintData(ByVal ShowDialog As Boolean)
        Try
            ' Disposing the previous font before replacing it keeps repeated prints from piling up
            ' undisposed fonts.
            If PrintFont IsNot Nothing Then PrintFont.Dispose()
            PrintFont = New Font("Arial", m_FontSize)
            pd = New Printing.PrintDocument

            'set page margins
            pd.DefaultPageSettings.Margins.Top = 50
            pd.DefaultPageSettings.Margins.Bottom = 50
            pd.DefaultPageSettings.Margins.Left = 60
            pd.DefaultPageSettings.Margins.Right = 50
            ' The usable height divided by the font height gives the rows per page; for example, a
            ' height of 1000 with a font height of 13 rounds 76.9 to 77 rows, which leaves 75 for
            ' data.
            LinesPerPage = Math.Round((pd.DefaultPageSettings.Bounds.Height - pd.DefaultPageSettings.Margins.Top - pd.DefaultPageSettings.Margins.Bottom) / PrintFont.Height, 0)
            ' Math.Max keeps the page count at least 1, so the dialog's page range stays valid
            ' when there are no lines at all.
            PageCount = Math.Max(CalcPageCount(False), 1)
            PrintDate = Now

            If ShowDialog = True Then
                'Show Print Dialog 
                Dim pdlg As New PrintDialog
                pdlg.Document = pd
                ' The Selection choice is offered only when the ListView has selected rows.
                If m_Data.SelectedItems.Count > 0 Then pdlg.AllowSelection = True
                pdlg.PrinterSettings.FromPage = 1
                pdlg.PrinterSettings.MinimumPage = 1
                ' The From/To range is bounded to 1..PageCount, which is counted from all rows.
                pdlg.PrinterSettings.ToPage = PageCount
                pdlg.PrinterSettings.MaximumPage = PageCount
                pdlg.AllowSomePages = True
                pdlg.UseEXDialog = True
                If pdlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                    'first check selected items remain when user selects OK
                    If pdlg.PrinterSettings.PrintRange = Printing.PrintRange.Selection Then
                        GeneratePrintData(True)
                        ' For a selection, the count is redone from the selected rows so that the
                        ' "n/m" footer shows the shorter total.
                        PageCount = CalcPageCount(True)
                    Else
                        GeneratePrintData(False)
                    End If

                    ' The handler is attached only after DataToPrint is filled. Because pd is new
                    ' on every call, handlers do not accumulate.
                    AddHandler pd.PrintPage, AddressOf pd_Print
                    pd.Print()
                End If
            Else
                ' Without the dialog, every row goes to the default printer settings.
                GeneratePrintData(False)
                AddHandler pd.PrintPage, AddressOf pd_Print
                pd.Print()
            End If

        Catch ex As Exception
            ' Errors are logged and not rethrown, so a failed print returns quietly.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Function CalcPageCount(ByVal SelectedItems As Boolean) As Integer
        Try
            Dim PageTotal, NumLines As Integer
            If m_HeaderLines IsNot Nothing Then NumLines = m_HeaderLines.Length
            If m_FooterLines IsNot Nothing Then NumLines += m_FooterLines.Length
            If SelectedItems = False Then NumLines += m_Data.Items.Count
            If SelectedItems = True Then NumLines += m_Data.SelectedItems.Count

            ' Example: 2 header lines, 1 footer line and 150 rows make 153 lines; with 75 data
            ' lines per page, 153/75 = 2.04 rounds up to 3 pages. If an exception occurs, the
            ' function returns 0.
            PageTotal = Math.Ceiling((NumLines) / (LinesPerPage - 2))

            Return PageTotal
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    Private Sub GeneratePrintData(ByVal SelectedItems As Boolean)
        Try
            Dim LineText As String
            Dim n As Integer

            ' Clearing first stops a second print from appending to the previous job's lines.
            DataToPrint.Clear()

            'Concatenate each item's subitems and store in dataprint arraylist
            If m_HeaderLines IsNot Nothing Then
                For n = 0 To m_HeaderLines.Length - 1
                    DataToPrint.Add(m_HeaderLines(n))
                Next
            End If

            'if all listview lines to be printed
            If SelectedItems = False Then
                For n = 0 To m_Data.Items.Count - 1
                    LineText = MakeString(m_Data.Items(n))
                    DataToPrint.Add(LineText)
                Next
            End If

            'if only selected lines from listview are to be printed
            If SelectedItems = True Then
                For n = 0 To m_Data.SelectedItems.Count - 1
                    LineText = MakeString(m_Data.SelectedItems(n))
                    DataToPrint.Add(LineText)
                Next
            End If

            If m_FooterLines IsNot Nothing Then
                For n = 0 To m_FooterLines.Length - 1
                    DataToPrint.Add(m_FooterLines(n))
                Next
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one printed line from a row by joining the text of every subitem, each followed by a
    ''' space and a tab.
    ''' </summary>
    Private Function MakeString(ByVal Item As ListViewItem) As String
        Try
            Dim DataLine As String
            Dim SubItem As ListViewItem.ListViewSubItem
            Dim TrimChars() As Char = {CChar(" "), ControlChars.Tab}

            DataLine = ""

            For Each SubItem In Item.SubItems
                DataLine &= SubItem.Text & " " & ControlChars.Tab
            Next

            'remove extra tab and spaces from end of line
            Dim trimDataLine As String
            ' Trimming removes the trailing space/tab pair. For example, "A \tB \t" becomes "A
            ' \tB". Any trailing blanks in the last cell's text are removed as well.
            trimDataLine = DataLine.TrimEnd(TrimChars)

            ''''''''''''''''''''''''''''''check if trimdataline is empty.
            If trimDataLine = "" Then
                ' A row whose text trims to nothing becomes a single space.
                trimDataLine = " "
            End If

            Return trimDataLine
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return " "
        End Try
    End Function

    Private Sub pd_Print(ByVal sender As Object, ByVal ev As Printing.PrintPageEventArgs)
        ' These Static values persist across PrintPage events and across jobs. They return to 1
        ' and 0 only through the two reset branches below.
        Static StartPage As Integer = 1
        Static CurDataLine As Integer = 0
        Dim CurX, BottomY As Single
        Dim PrintCurLine As Integer = 0
        Dim StrText As String
        Dim fmt As Drawing.StringFormat
        Dim MyPrintArea As RectangleF

        'Set up string formatting for printing
        Dim TabStops() As Single = {m_TabStop}
        Try
            fmt = New Drawing.StringFormat
            fmt.Trimming = StringTrimming.EllipsisPath
            fmt.LineAlignment = StringAlignment.Near
            ' The columns line up on tab stops derived from m_TabStop. EllipsisPath shortens a
            ' line that is too long for the box.
            fmt.SetTabStops(m_TabStop, TabStops)

            'create print area
            'Height is default print font height
            'Width is margin width
            'Y is set when print line text
            'X is margin left
            MyPrintArea = New RectangleF
            With MyPrintArea
                .Width = ev.MarginBounds.Width
                ' Each text box is one font height tall, so a line never wraps onto a second row.
                .Height = PrintFont.Height
                .X = ev.MarginBounds.Left
            End With

            If ev.PageSettings.PrinterSettings.PrintRange = Printing.PrintRange.SomePages Then
                Do While StartPage < ev.PageSettings.PrinterSettings.FromPage
                    StartPage += 1
                    CurDataLine += (LinesPerPage - 2)
                Loop
                ' When the range begins past ToPage, the job ends with nothing drawn and the state
                ' is reset.
                If StartPage > ev.PageSettings.PrinterSettings.ToPage Then
                    ev.HasMorePages = False
                    CurDataLine = 0
                    StartPage = 1
                    Exit Sub
                End If
            End If

            'print all lines that will fit on page
            While PrintCurLine < LinesPerPage - 2 And CurDataLine < DataToPrint.Count
                StrText = DataToPrint.Item(CurDataLine)
                'set the print area for this line of text
                MyPrintArea.Y = ev.MarginBounds.Top + (PrintCurLine * PrintFont.GetHeight(ev.Graphics))
                'print the line of text
                ev.Graphics.DrawString(StrText, PrintFont, Brushes.Black, MyPrintArea, fmt)
                PrintCurLine += 1
                CurDataLine += 1
            End While

            ''''''''''''''''''''''''''''''print data date/time section
            StrText = PrintDate.ToString
            ' The bottom line sits one font height above the bottom margin, in the space that was
            ' kept free of data rows.
            BottomY = ev.MarginBounds.Bottom - PrintFont.GetHeight(ev.Graphics)
            ev.Graphics.DrawString(StrText, PrintFont, Brushes.Black, ev.MarginBounds.Left, BottomY, New StringFormat)

            ''''''''''''''''''''''''''''''''''print page number section
            StrText = Format(StartPage, "0") & "/" & Format(PageCount, "0")
            ' Centres the page text between the margins. For example, margins at 60 and 800 give a
            ' midpoint of 430, so text 20 wide starts at 420.
            CurX = ev.MarginBounds.Left + (ev.MarginBounds.Right - ev.MarginBounds.Left) / 2 - ev.Graphics.MeasureString(StrText, PrintFont).Width / 2
            ev.Graphics.DrawString(StrText, PrintFont, Brushes.Black, CurX, BottomY, New StringFormat)

            ''''''''''''''''''''''''''''''''print filename section
            StrText = m_Filename
            ' Right-aligns the filename so that it ends at the right margin.
            CurX = ev.MarginBounds.Right - ev.Graphics.MeasureString(StrText, PrintFont).Width
            ev.Graphics.DrawString(StrText, PrintFont, Brushes.Black, CurX, BottomY, New StringFormat)

            ' StartPage is advanced before the check below, so it now names the next page.
            StartPage += 1

            'Determine whether are more pages to print and setup for next page
            If CurDataLine < DataToPrint.Count AndAlso Not (ev.PageSettings.PrinterSettings.PrintRange = Printing.PrintRange.SomePages AndAlso StartPage > ev.PageSettings.PrinterSettings.ToPage) Then
                'there are more lines to print so more pages so continue
                ev.HasMorePages = True
            Else
                'no more pages, so reset the static variables
                ev.HasMorePages = False
                ' Resetting here lets the next job start again from the first line and page 1.
                CurDataLine = 0
                StartPage = 1
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

End Class
