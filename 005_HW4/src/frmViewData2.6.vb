' Serializes log data into a binary log file and prints selected tab pages through MigraDoc.
' SaveToLOG encodes each LogFile as an ANSI text header, then a 3-byte checksum from
' AppendCheckSum, then one 21-byte record per data entry, with a separator between logs;
' everything is buffered in memory and written to disk at the end. PrintTabs asks for a printer
' and gets a document from CreateDocumentFromTabs, which turns each tab into a section by its Tag.
' Each Add...Page method fills one section and calls its matching Set...HeaderFooter. The chart
' page saves its image to a temporary file recorded in mTempImageFiles, and PrintTabs deletes
' those files only after Print, because the document refers to the images by path.
Option Explicit On
Option Strict On

Imports System.IO

Imports MigraDocCore.DocumentObjectModel
Imports MigraDocCore.Rendering

Partial Public Class frmViewData2
    Inherits System.Windows.Forms.Form

    ' Temporary chart images that the document refers to until it has been printed.
    Private mTempImageFiles As New List(Of String)

    ''' <summary>Saves the content of the ViewData2 as a LOG-File with multiple LogFile sections</summary>
    ''' <param name="files">Die zu speichernden LogFiles.</param>
    ''' <param name="fileName">Der Dateipfad der Log-Datei</param>
    ''' <remarks></remarks>
    Public Shared Function SaveToLOG(ByVal files As List(Of LogFile), ByVal fileName As String) As SaveLogResult
        ' The target is checked before any encoding; an existing read-only file makes the method
        ' return a failure result carrying a localized message, and nothing is written.
        Dim fInfo As New FileInfo(fileName)
        If fInfo.Exists And fInfo.IsReadOnly Then
            Return New SaveLogResult(False, Var.INI.ReadLanguageFile("[form.frmViewData]", "003000"))
        End If

        ' Collects the bytes of all logs, so the target file is only opened and truncated after
        ' every log has been encoded.
        Dim msComplete As New MemoryStream()
        ' Decides whether separator blocks are written between logs; a single log never gets one.
        Dim multipleLogFiles As Boolean = files.Count > 1

        For Each currentLog As LogFile In files
            ' Per-log buffers: sw builds the text part, msText receives the encoded text, its
            ' checksum and the binary records, in that order.
            Dim msText As New MemoryStream
            Dim sw As New StringWriter

            'Zusätzlich die Labels schreiben (ist also nicht 1:1 Kopie des Files; besser so?)
            If currentLog.Labels.Count > 0 Then
                ' Labels section: a "[#L][title]" line, then five key=value lines per label
                ' (Index, Orientation, Text, XPos, YPos), each label closed by a blank line.
                sw.WriteLine("[#L][" & Var.INI.ReadLanguageFile("[form.frmViewData]", "001012") & "]")
                For Each lbl As LogFile.LabelInfo In currentLog.Labels
                    sw.WriteLine(String.Format("Index={0}", lbl.Index))
                    sw.WriteLine(String.Format("Orientation={0}", lbl.Orientation))
                    sw.WriteLine(String.Format("Text={0}", lbl.Text))
                    sw.WriteLine(String.Format("XPos={0}", lbl.XPos.ToString))
                    sw.WriteLine(String.Format("YPos={0}", lbl.YPos))
                    sw.WriteLine("")
                Next
            End If

            'Bemerkungen anfügen
            If Not String.IsNullOrEmpty(currentLog.NoticesStr.Trim) Then
                ' Notices section "[#N]" plus localized title; notices that are empty or only
                ' whitespace produce no section at all.
                sw.WriteLine("[#N]" & Var.INI.ReadLanguageFile("[form.frmViewData]", "001013"))
                sw.WriteLine(currentLog.NoticesStr.Trim)
                sw.WriteLine("")
            End If

            ' The header text always comes after the labels and notices, so it is the last part of
            ' the text block before the checksum.
            Dim headerStr As String = currentLog.Header.FullString

            'Auf den Fall eingehen, wenn wir "[#X]" als Tag zum Header hinzufügen müssen.
            If Not headerStr.StartsWith("[#") Then headerStr = "[#X]" & headerStr

            ' Write followed by WriteLine("") guarantees the header ends with a line break even
            ' when FullString does not.
            sw.Write(headerStr)
            sw.WriteLine("")
            ' Encoding.Default is the machine's ANSI code page, so the text bytes, and with them
            ' the checksum, depend on the system's language settings. The bytes go in without a
            ' preamble, so the file begins with "[#" as OpenBinaryFile wants.
            Dim headerBytes() As Byte = System.Text.Encoding.Default.GetBytes(sw.ToString)
            ' The checksum is computed over exactly these bytes, so it must be appended before any
            ' binary record goes into msText.
            msText.Write(headerBytes, 0, headerBytes.Length)

            'write checksum
            AppendCheckSum(msText)

            'Freiraum für Zeit und Anzahl der Kanäle
            Const iVariableLenght As Integer = 21

            ' Every entry becomes one fixed 21-byte record: bytes 0-3 time counter, 4-7, 8-11 and
            ' 12-15 channels 1 to 3, bytes 16-18 status per channel, bytes 19-20 CRC16 over bytes
            ' 0-18.
            For ij As Integer = 0 To currentLog.Data.Count - 1

                ' The time counter is the whole seconds since 1/1/2000 divided by 5 (integer
                ' division), of which the low four bytes are kept; 2000-01-01 00:01:00 gives 60 \
                ' 5 = 12, and a stamp at 00:01:04 also gives 12.
                Dim abyte(iVariableLenght - 1) As Byte

                'Zeit berechnen, 5 Sek Signalabstand
                Array.Copy(BitConverter.GetBytes(DateDiff(DateInterval.Second, #1/1/2000#, currentLog.Data(ij).TimeStamp) \ 5), abyte, 4)

                ' Status 0 marks a valid channel value; 3 marks a NaN value or a channel the log
                ' does not have. Only the first three units are stored; further units are not
                ' written.
                If currentLog.UnitInfos.Count >= 1 Then
                    Array.Copy(BitConverter.GetBytes(currentLog.Data(ij).Values(0)), 0, abyte, 4, 4)
                    abyte(16) = 0
                    If Single.IsNaN(currentLog.Data(ij).Values(0)) Then abyte(16) = 3
                Else
                    'Kanal deaktivieren
                    abyte(16) = 3
                End If

                ' Same pattern as channel 1: value into bytes 8-11, status into byte 17.
                If currentLog.UnitInfos.Count >= 2 Then
                    Array.Copy(BitConverter.GetBytes(currentLog.Data(ij).Values(1)), 0, abyte, 8, 4)
                    abyte(17) = 0
                    If Single.IsNaN(currentLog.Data(ij).Values(1)) Then abyte(17) = 3
                Else
                    'Kanal deaktivieren
                    abyte(17) = 3
                End If

                ' Same pattern for channel 3: value into bytes 12-15, status into byte 18.
                If currentLog.UnitInfos.Count >= 3 Then
                    Array.Copy(BitConverter.GetBytes(currentLog.Data(ij).Values(2)), 0, abyte, 12, 4)
                    abyte(18) = 0
                    If Single.IsNaN(currentLog.Data(ij).Values(2)) Then abyte(18) = 3
                Else
                    'Kanal deaktivieren
                    abyte(18) = 3
                End If


                '3 Kanale
                Dim icrc As Integer = Protocol.CRC16(abyte, 19)
                ' CRC stored low byte first: a CRC of 0x1234 gives abyte(19) = 0x34 and abyte(20)
                ' = 0x12.
                abyte(19) = CByte(icrc Mod 256)
                abyte(20) = CByte(icrc \ 256)

                'Das ganze in den MemoryStream schreiben
                msText.Write(abyte, 0, abyte.Length)

            Next

            'Bei MultiLogFiles einen Trenner einfügen
            If multipleLogFiles And Not currentLog Is files(files.Count - 1) Then
                ' The separator is 21 bytes long, the same length as a data record, and is skipped
                ' after the last log so the file does not end with one.
                msText.WriteByte(&HFE) ' Das 1.Byte ist immer FE
                For b As Integer = 0 To 19
                    msText.WriteByte(&HFF) '20 Bytes FF
                Next
            End If

            'An den PlainText anfügen
            msText.WriteTo(msComplete)
            ' Both buffers are disposed only after WriteTo has copied msText into msComplete.
            sw.Dispose()
            msText.Dispose()
        Next

        ' FileMode.Create replaces any existing file; its old content is gone from this point.
        Dim fs As New FileStream(fileName, FileMode.Create, FileAccess.Write)
        msComplete.WriteTo(fs)
        msComplete.Flush()
        fs.Flush()
        fs.Close()

        ' Success carries no message.
        Return New SaveLogResult(True, Nothing)
    End Function

    ''' <summary>
    ''' Appends a 3-byte checksum block: a zero byte, then the low and high byte of the CRC16 over
    ''' everything currently in the stream. Exceptions are logged and swallowed, so the stream may
    ''' end without a checksum while the caller still goes on and reports success.
    ''' </summary>
    Private Shared Sub AppendCheckSum(ByVal memStream As MemoryStream)
        Try
            'Checksumme allen der Daten hinzufügen
            Dim bLogdata() As Byte = memStream.ToArray()

            'neu 26.4.06 3 anstatt 2 Byte
            Dim abyte(2) As Byte
            ' Example: if CRC16 returns 0xABCD the appended bytes are 00 CD AB.
            Dim iCRC As Integer = Protocol.CRC16(bLogdata, bLogdata.Length)
            abyte(0) = 0
            abyte(1) = CByte(iCRC Mod 256)
            abyte(2) = CByte(iCRC \ 256)

            'Checksumme an LogStream anfügen;
            memStream.WriteByte(abyte(0))
            memStream.WriteByte(abyte(1))
            memStream.WriteByte(abyte(2))

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Prints the given tabs as one document; nothing happens unless the dialog returns OK. The
    ''' temporary chart images are deleted only after Print, since the renderer reads them from
    ''' disk.
    ''' </summary>
    Private Sub PrintTabs(ByVal pages As List(Of TabPage))
        Dim pDialog As New PrintDialog()
        ' The dialog offers neither page ranges, selection, current page nor print to file, so the
        ' whole document always goes to the chosen printer.
        pDialog.AllowPrintToFile = False
        pDialog.AllowCurrentPage = False
        pDialog.AllowSelection = False
        pDialog.AllowSomePages = False
        pDialog.UseEXDialog = True
        Dim result As DialogResult = pDialog.ShowDialog()
        If result = Windows.Forms.DialogResult.OK Then
            Dim d As Document = CreateDocumentFromTabs(pages)
            Cursor = Cursors.WaitCursor
            Dim renderer As DocumentRenderer = New DocumentRenderer(d)
            ' PrepareDocument lays out the document before the print document uses the renderer.
            renderer.PrepareDocument()
            Dim doc As New MigraDocCore.Rendering.Printing.MigraDocPrintDocument()
            doc.PrinterSettings = pDialog.PrinterSettings
            doc.Renderer = renderer
            doc.Print()
            ' A file that cannot be deleted because of an IOException stays on disk; the list is
            ' cleared either way, so it will not be retried.
            For Each tmpFile As String In mTempImageFiles
                Try
                    File.Delete(tmpFile)
                Catch ex As IOException
                End Try
            Next
            mTempImageFiles.Clear()
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Builds one section per tab, in the order of the list. String tags equal to the chart,
    ''' statistics or signature constants, and LogFile tags, pick the page builder; tabs with any
    ''' other tag add nothing.
    ''' </summary>
    Private Function CreateDocumentFromTabs(ByVal pages As List(Of TabPage)) As Document
        Dim d As New Document()
        d.DefaultPageSetup.Orientation = Orientation.Portrait

        ' Arial Unicode MS becomes the Normal style font only when the setting asks for it and the
        ' font is installed; otherwise the default font stays.
        If IniFile.StrHW4Set.PDFUseArialUniCodeMS AndAlso Tools.IsFontInstalled("Arial Unicode MS") Then
            d.Styles("Normal").Font.Name = "Arial Unicode MS"
        End If

        For Each tabpg As TabPage In pages
            If TypeOf tabpg.Tag Is String AndAlso tabpg.Tag.Equals(STR_TAG_CHART) Then
                AddChartPage(d)
            ElseIf TypeOf tabpg.Tag Is String AndAlso tabpg.Tag.Equals(STR_TAG_STATISTICS) Then
                Dim staText As String = StatisticsTextBox.Text
                AddStatisticsPage(d, staText)
            ElseIf TypeOf tabpg.Tag Is String AndAlso tabpg.Tag.Equals(STR_TAG_SIGNATURE) Then
                Dim sigText As String = SignatureTextBox.Text
                AddSignaturePage(d, sigText)
            ElseIf TypeOf tabpg.Tag Is LogFile Then
                Dim lf As LogFile = CType(tabpg.Tag, LogFile)
                AddLogFilePage(d, lf)
            End If
        Next

        Return d
    End Function

    ''' <summary>
    ''' Chart section: optional filename line, the chart image, then one info table per log file,
    ''' with the user name row only after the last one.
    ''' </summary>
    Private Sub AddChartPage(ByVal doc As Document)
        Dim s As Section = doc.AddSection()
        SetChartPageHeaderFooter(s)
        Dim p As Paragraph = s.AddParagraph()
        p.Format.Alignment = ParagraphAlignment.Center


        ' The image is 20 cm high; when the filename line is added above it, the image shrinks to
        ' 19 cm to make room.
        Dim imgHeight As String = "20.0cm"

        'Filename only if we have a single file to display
        If TabPagesLogFileDict.Count = 1 Then
            For Each logfl As LogFile In TabPagesLogFileDict.Values
                p.AddText(logfl.FileName)
                p = s.AddParagraph()
                imgHeight = "19.0cm"
                Exit For
            Next
        End If

        ' The chart bitmap is saved as BMP to a new temporary file and the path is remembered in
        ' mTempImageFiles, so PrintTabs can delete it after printing.
        Dim b As System.Drawing.Bitmap = mChart.GetImage()
        Dim tmpImgFileName As String = System.IO.Path.GetTempFileName()

        ' GetEncoder looks the BMP codec up by format GUID; quality is set to 100.
        Dim imgEncoder As System.Drawing.Imaging.ImageCodecInfo = GetEncoder(System.Drawing.Imaging.ImageFormat.Bmp)
        Dim encoder As System.Drawing.Imaging.Encoder = System.Drawing.Imaging.Encoder.Quality
        Dim encoderParameters As New System.Drawing.Imaging.EncoderParameters(1)
        Dim encoderParameterQuality As New System.Drawing.Imaging.EncoderParameter(encoder, CLng(100))
        encoderParameters.Param(0) = encoderParameterQuality
        b.Save(tmpImgFileName, imgEncoder, encoderParameters)
        b.Dispose()
        mTempImageFiles.Add(tmpImgFileName)

        Dim img As MigraDocCore.DocumentObjectModel.Shapes.Image = p.AddImage(ReportImage.FromFile(tmpImgFileName))
        img.LockAspectRatio = True
        img.Height = imgHeight
        p = s.AddParagraph()

        'Copy LogFile-Data
        Dim logFiles(TabPagesLogFileDict.Count - 1) As LogFile
        TabPagesLogFileDict.Values.CopyTo(logFiles, 0)

        'And some data from the LogFile(s)
        For iIndex As Integer = 0 To logFiles.Length - 1
            Dim logfl As LogFile = logFiles(iIndex)
            Dim tbl As MigraDocCore.DocumentObjectModel.Tables.Table = s.AddTable()
            tbl.AddColumn().Width = "3cm"
            tbl.AddColumn().Width = "13cm"
            AddRow(tbl, New String() {Var.INI.ReadLanguageFile("[form.frmViewData]", "000021") & ":", logfl.FileName})
            AddRow(tbl, New String() {Var.INI.ReadLanguageFile("[form.frmViewData]", "000022") & ":", logfl.Header.ProcName})
            AddRow(tbl, New String() {Var.INI.ReadLanguageFile("[form.frmViewData]", "000023") & ":", logfl.Header.DevName})
            AddRow(tbl, New String() {Var.INI.ReadLanguageFile("[form.frmViewData]", "000024") & ":", logfl.Header.DevVersion})
            AddRow(tbl, New String() {Var.INI.ReadLanguageFile("[form.frmViewData]", "000025") & ":", logfl.Header.DevSerial})
            AddRow(tbl, New String() {Var.INI.ReadLanguageFile("[form.frmViewData]", "000026") & ":", logfl.Header.PrbInfo})
            AddRow(tbl, New String() {"", ""})
            ' The person row appears only once, under the last table. KeepWith with Rows.Count - 1
            ' ties the first row to every following row, so each table is kept on one page.
            If iIndex = logFiles.Length - 1 Then
                AddRow(tbl, New String() {Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000022"), Var.sMeName})
            End If
            'When going for pagebreaks, this will help keeping the Chart together with the data and signature
            tbl.Rows(0).KeepWith = tbl.Rows.Count - 1
        Next
    End Sub

    ''' <summary>
    ''' Statistik in StatisticsTextBox; nur Text als Parameter. Bei Änderungen an der Box ist kein Beschriften der Arrays mehr nötig... wäre das elegatner?
    ''' </summary>
    ''' <param name="doc">Das zu befüllende Document.</param>
    ''' <param name="staText">Die zur Statistik gehörenden Zeilen-Strings.</param>
    ''' <remarks></remarks>
    Private Sub AddStatisticsPage(ByVal doc As Document, ByVal staText As String)
        ' Statistics section: the statistics text as one paragraph, then the same person block and
        ' the same version and licence block used by AddLogFilePage and AddSignaturePage; a change
        ' to these blocks has to be made in all three methods.
        Dim s As Section = doc.AddSection()
        SetStatsPageHeaderFooter(s)

        'P 1, Statistik
        Dim p As Paragraph
        p = s.AddParagraph()
        p.AddText(staText)
        p = s.AddParagraph()
        p.AddText("")
        p.AddLineBreak()
        ' Person block: localized heading, then name, description and user ID, each after its
        ' localized label.
        p.AddText(Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000021"))
        p.AddLineBreak()
        p.AddText(Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000022") & Var.sMeName)
        p.AddLineBreak()
        p.AddText(Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000023") & Var.sMeDescript)
        p.AddLineBreak()
        p.AddText(Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000025") & Var.sUserID)
        p.AddLineBreak()
        p = s.AddParagraph()
        p.AddText("")
        p.AddLineBreak()
        ' Version and licence block; the licence is printed as a two-digit ID and an eight-digit
        ' serial, e.g. ID 5 and serial 1234 give "05 00001234".
        p.AddText(Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000026"))
        p.AddLineBreak()
        p.AddText(Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000015") & Var.GetHW4Version())
        p.AddLineBreak()
        p.AddText(Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000028") & Format(IniFile.StrLiscense.ByLiscenseID, "00") & " " & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000"))
    End Sub

    ''' <summary>
    ''' Log file section: header text, a bordered table with index, date, time and one column per
    ''' unit, then the person and licence blocks. Column widths are measured from the texts after
    ''' all rows are added.
    ''' </summary>
    Private Sub AddLogFilePage(ByVal doc As Document, ByVal lf As LogFile)
        Dim s As Section = doc.AddSection()
        SetLogFilePageHeaderFooter(s, lf.FileName)

        Dim p As Paragraph
        Dim txt As String = lf.Header.FullString
        ' Keeps the first non-empty piece before a "[#H]" tag: "abc[#H]def" gives "abc", and
        ' "[#H]def" gives "def". An empty header leaves no piece, and the (0) index then throws.
        txt = txt.Split(New String() {"[#H]"}, StringSplitOptions.RemoveEmptyEntries)(0).Trim
        p = s.AddParagraph()
        p.AddText(txt)
        p = s.AddParagraph()
        p.AddText("")
        p.AddLineBreak()

        Dim cIndex As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "001200")
        Dim cTimestamp As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "001201")
        Dim cTimeOfDay As String = Var.INI.ReadLanguageFile("[form.frmViewData]", "001202")

        ' Three fixed columns plus one per unit; unit k sits in column 3 + k in every row.
        Dim tbl As MigraDocCore.DocumentObjectModel.Tables.Table = s.AddTable()
        tbl.Borders.Visible = True

        tbl.AddColumn() ' Index
        tbl.AddColumn() ' Timestamp
        tbl.AddColumn() ' Time of day

        'Units
        For Each unt As LogFile.UnitInfo In lf.UnitInfos
            Dim newunit As MigraDocCore.DocumentObjectModel.Tables.Column = tbl.AddColumn()
            newunit.Format.Alignment = ParagraphAlignment.Center
            'Width is being set later on after calculating the length of the header strings
        Next

        'First row
        tbl.AddRow()

        'Values titles
        tbl.Rows(0).Cells(0).AddParagraph(cIndex)
        tbl.Rows(0).Cells(1).AddParagraph(cTimestamp)
        tbl.Rows(0).Cells(2).AddParagraph(cTimeOfDay)
        For unitIdx As Integer = 0 To lf.UnitInfos.Count - 1
            tbl.Rows(0).Cells(3 + unitIdx).AddParagraph(lf.UnitInfos(unitIdx).Name)
        Next

        'Values
        For i As Integer = 0 To lf.Data.Count - 1

            Dim entry As LogFile.Entry = lf.Data(i)
            Dim elements As New List(Of String)

            ' Row index is 1-based; values use "0.00##", i.e. two to four decimals: 3.14159
            ' becomes "3.1416" and 2 becomes "2.00".
            elements.Add((i + 1).ToString)
            elements.Add(entry.TimeStamp.ToShortDateString)
            elements.Add(entry.TimeStamp.ToLongTimeString)
            For ijj As Integer = 0 To lf.UnitInfos.Count - 1
                elements.Add(lf.Data(i).Values(ijj).ToString("0.00##"))
            Next
            AddRow(tbl, elements.ToArray)
        Next

        'Autowidth, die Breiten berechnen...
        Dim width As Double
        ' The measuring context is sized in points and uses the Normal style font, so the measured
        ' widths match the printed text.
        Dim tm As New TextMeasurement(PdfSharpCore.Drawing.XGraphics.CreateMeasureContext(New PdfSharpCore.Drawing.XSize(2000, 2000), PdfSharpCore.Drawing.XGraphicsUnit.Point, PdfSharpCore.Drawing.XPageDirection.Downwards), doc.Styles("Normal").Font)
        width = tm.MeasureString(cIndex, UnitType.Centimeter).Width
        ' The index column fits the wider of its title and the largest row number, e.g. "1500" for
        ' 1500 rows, plus 20%.
        width = Math.Max(width, tm.MeasureString(lf.Data.Count.ToString, UnitType.Centimeter).Width)
        'Add 20% space
        width = CSng(width * 1.2)
        tbl.Columns(0).Width = String.Format("{0:0.00}cm", width)

        width = tm.MeasureString(cTimestamp, UnitType.Centimeter).Width
        ' The current date and time only serve as samples of the string length the culture's
        ' formats produce.
        width = Math.Max(width, tm.MeasureString(Date.Now.ToShortDateString, UnitType.Centimeter).Width)
        'Add 20% space
        width = CSng(width * 1.2)
        tbl.Columns(1).Width = String.Format("{0:0.00}cm", width)

        width = tm.MeasureString(cTimeOfDay, UnitType.Centimeter).Width
        width = Math.Max(width, tm.MeasureString(Date.Now.ToLongTimeString, UnitType.Centimeter).Width)
        'Add 20% space
        width = CSng(width * 1.2)
        tbl.Columns(2).Width = String.Format("{0:0.00}cm", width)

        'Next, the widths of the units needed
        width = Single.MinValue
        For Each lfui As LogFile.UnitInfo In lf.UnitInfos
            width = CSng(Math.Max(CType(width, Double), tm.MeasureString(lfui.Name, UnitType.Centimeter).Width * 1.2))
        Next
        ' The width left after margins and the three fixed columns is split evenly over the units,
        ' and the smaller of that share and the widest name is used. Example: 21 cm page, 2.5 cm
        ' margins, 6 cm fixed columns and 4 units give 10 / 4 = 2.5 cm; a widest name of 1.8 cm
        ' makes all unit columns 1.8 cm.
        Dim widthAvail As Double = doc.DefaultPageSetup.PageWidth.Centimeter
        widthAvail -= doc.DefaultPageSetup.LeftMargin.Centimeter
        widthAvail -= doc.DefaultPageSetup.RightMargin.Centimeter
        widthAvail -= tbl.Columns(0).Width.Centimeter
        widthAvail -= tbl.Columns(1).Width.Centimeter
        widthAvail -= tbl.Columns(2).Width.Centimeter
        widthAvail /= CType(lf.UnitInfos.Count, Double)
        'We will use either the "optimal width" or the available width, depending on wich one is smaller
        widthAvail = Math.Min(widthAvail, width)
        For unitIdx As Integer = 0 To lf.UnitInfos.Count - 1
            tbl.Columns(3 + unitIdx).Width = String.Format("{0:0.00}cm", widthAvail)
        Next

        p = s.AddParagraph()
        p.AddText("")
        p.AddLineBreak()
        p.AddText(Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000021"))
        p.AddLineBreak()
        p.AddText(Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000022") & Var.sMeName)
        p.AddLineBreak()
        p.AddText(Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000023") & Var.sMeDescript)
        p.AddLineBreak()
        p.AddText(Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000025") & Var.sUserID)
        p.AddLineBreak()
        p = s.AddParagraph()
        p.AddText("")
        p.AddLineBreak()
        p.AddText(Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000026"))
        p.AddLineBreak()
        p.AddText(Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000015") & Var.GetHW4Version())
        p.AddLineBreak()
        p.AddText(Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000028") & Format(IniFile.StrLiscense.ByLiscenseID, "00") & " " & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000"))
    End Sub

    ''' <summary>
    ''' Signature section: the signature text, then the same person and licence blocks as the
    ''' statistics page.
    ''' </summary>
    Private Sub AddSignaturePage(ByVal doc As Document, ByVal sigText As String)
        Dim s As Section = doc.AddSection()
        SetSignaturePageHeaderFooter(s)

        Dim p As Paragraph
        p = s.AddParagraph()
        p.AddText(sigText)
        p = s.AddParagraph()
        p.AddText("")
        p.AddLineBreak()
        p.AddText(Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000021"))
        p.AddLineBreak()
        p.AddText(Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000022") & Var.sMeName)
        p.AddLineBreak()
        p.AddText(Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000023") & Var.sMeDescript)
        p.AddLineBreak()
        p.AddText(Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000025") & Var.sUserID)
        p.AddLineBreak()
        p = s.AddParagraph()
        p.AddText("")
        p.AddLineBreak()
        p.AddText(Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000026"))
        p.AddLineBreak()
        p.AddText(Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000015") & Var.GetHW4Version())
        p.AddLineBreak()
        p.AddText(Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000028") & Format(IniFile.StrLiscense.ByLiscenseID, "00") & " " & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000"))
    End Sub

    ''' <summary>
    ''' Fills cells left to right, one value per cell, so callers pass at most as many values as the
    ''' table has columns.
    ''' </summary>
    Private Sub AddRow(ByVal tbl As MigraDocCore.DocumentObjectModel.Tables.Table, ByVal ParamArray values() As String)
        Dim row As Tables.Row = tbl.AddRow
        For i As Integer = 0 To values.Length - 1
            row.Cells(i).AddParagraph(values(i))
        Next
    End Sub

    ''' <summary>
    ''' Searches the decoder list for a codec whose FormatID matches the format GUID; Nothing is
    ''' returned when none matches.
    ''' </summary>
    Private Function GetEncoder(ByVal imageFormat As System.Drawing.Imaging.ImageFormat) As System.Drawing.Imaging.ImageCodecInfo
        Dim codecs As System.Drawing.Imaging.ImageCodecInfo() = System.Drawing.Imaging.ImageCodecInfo.GetImageDecoders()
        Dim codec As System.Drawing.Imaging.ImageCodecInfo
        For Each codec In codecs
            If codec.FormatID = imageFormat.Guid Then Return codec
        Next
        Return Nothing
    End Function


    ''' <summary>
    ''' Header shows "page X/Y" through page and page-count fields. The footer is a three-column
    ''' table whose columns share the width inside the margins equally: print date and time,
    ''' licence, program version.
    ''' </summary>
    Private Sub SetChartPageHeaderFooter(ByVal sec As Section)
        Dim hf As HeaderFooter = sec.Headers.Primary
        hf.Format.Alignment = ParagraphAlignment.Right
        Dim p As Paragraph = hf.AddParagraph()
        p.AddText(Var.INI.ReadLanguageFile("[form.frmViewData]", "000020") & " ")
        p.AddPageField()
        p.AddText("/")
        p.AddNumPagesField()
        Dim tbl As MigraDocCore.DocumentObjectModel.Tables.Table = sec.Footers.Primary.AddTable
        Dim colWidth As Double = sec.Document.DefaultPageSetup.PageWidth.Centimeter
        colWidth -= sec.Document.DefaultPageSetup.LeftMargin.Centimeter
        colWidth -= sec.Document.DefaultPageSetup.RightMargin.Centimeter
        colWidth /= 3.0
        tbl.AddColumn()
        tbl.AddColumn()
        tbl.AddColumn()
        tbl.Columns(0).Width = String.Format("{0:0.00}cm", colWidth)
        tbl.Columns(1).Width = String.Format("{0:0.00}cm", colWidth)
        tbl.Columns(2).Width = String.Format("{0:0.00}cm", colWidth)
        tbl.Columns(0).Format.Alignment = ParagraphAlignment.Left
        tbl.Columns(1).Format.Alignment = ParagraphAlignment.Center
        tbl.Columns(2).Format.Alignment = ParagraphAlignment.Right
        tbl.AddRow()
        tbl.Rows(0).Cells(0).AddParagraph(Date.Now.ToShortDateString & " " & Date.Now.ToLongTimeString)
        tbl.Rows(0).Cells(1).AddParagraph(Format(IniFile.StrLiscense.ByLiscenseID, "00") & "-" & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000"))
        tbl.Rows(0).Cells(2).AddParagraph(Var.GetHW4Version())
    End Sub

    ''' <summary>
    ''' Same layout as the chart page, except that the header label comes from LNG and the right
    ''' footer cell holds a localized text.
    ''' </summary>
    Private Sub SetStatsPageHeaderFooter(ByVal sec As Section)
        Dim hf As HeaderFooter = sec.Headers.Primary
        hf.Format.Alignment = ParagraphAlignment.Right
        Dim p As Paragraph = hf.AddParagraph()
        p.AddText(LNG(20, "Seite") & " ")
        p.AddPageField()
        p.AddText("/")
        p.AddNumPagesField()
        Dim tbl As MigraDocCore.DocumentObjectModel.Tables.Table = sec.Footers.Primary.AddTable
        Dim colWidth As Double = sec.Document.DefaultPageSetup.PageWidth.Centimeter
        colWidth -= sec.Document.DefaultPageSetup.LeftMargin.Centimeter
        colWidth -= sec.Document.DefaultPageSetup.RightMargin.Centimeter
        colWidth /= 3.0
        tbl.AddColumn()
        tbl.AddColumn()
        tbl.AddColumn()
        tbl.Columns(0).Width = String.Format("{0:0.00}cm", colWidth)
        tbl.Columns(1).Width = String.Format("{0:0.00}cm", colWidth)
        tbl.Columns(2).Width = String.Format("{0:0.00}cm", colWidth)
        tbl.Columns(0).Format.Alignment = ParagraphAlignment.Left
        tbl.Columns(1).Format.Alignment = ParagraphAlignment.Center
        tbl.Columns(2).Format.Alignment = ParagraphAlignment.Right
        tbl.AddRow()
        tbl.Rows(0).Cells(0).AddParagraph(Date.Now.ToShortDateString & " " & Date.Now.ToLongTimeString)
        tbl.Rows(0).Cells(1).AddParagraph(Format(IniFile.StrLiscense.ByLiscenseID, "00") & "-" & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000"))
        tbl.Rows(0).Cells(2).AddParagraph(Var.INI.ReadLanguageFile("[form.frmViewData]", "000203"))
    End Sub


    ''' <summary>
    ''' Same layout again; the right footer cell shows the log file name passed in.
    ''' </summary>
    Private Sub SetLogFilePageHeaderFooter(ByVal sec As Section, ByVal filename As String)
        Dim hf As HeaderFooter = sec.Headers.Primary
        hf.Format.Alignment = ParagraphAlignment.Right
        Dim p As Paragraph = hf.AddParagraph()
        p.AddText(LNG(20, "Seite") & " ")
        p.AddPageField()
        p.AddText("/")
        p.AddNumPagesField()
        Dim tbl As MigraDocCore.DocumentObjectModel.Tables.Table = sec.Footers.Primary.AddTable
        Dim colWidth As Double = sec.Document.DefaultPageSetup.PageWidth.Centimeter
        colWidth -= sec.Document.DefaultPageSetup.LeftMargin.Centimeter
        colWidth -= sec.Document.DefaultPageSetup.RightMargin.Centimeter
        colWidth /= 3.0
        tbl.AddColumn()
        tbl.AddColumn()
        tbl.AddColumn()
        tbl.Columns(0).Width = String.Format("{0:0.00}cm", colWidth)
        tbl.Columns(1).Width = String.Format("{0:0.00}cm", colWidth)
        tbl.Columns(2).Width = String.Format("{0:0.00}cm", colWidth)
        tbl.Columns(0).Format.Alignment = ParagraphAlignment.Left
        tbl.Columns(1).Format.Alignment = ParagraphAlignment.Center
        tbl.Columns(2).Format.Alignment = ParagraphAlignment.Right
        tbl.AddRow()
        tbl.Rows(0).Cells(0).AddParagraph(Date.Now.ToShortDateString & " " & Date.Now.ToLongTimeString)
        tbl.Rows(0).Cells(1).AddParagraph(Format(IniFile.StrLiscense.ByLiscenseID, "00") & "-" & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000"))
        tbl.Rows(0).Cells(2).AddParagraph(filename)
    End Sub

End Class
