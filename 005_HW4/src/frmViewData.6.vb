' Loads a binary logger file into the data viewer form. The path overload checks the two leading
' bytes, opens a tab page and passes the stream to the stream overload. That overload reads a
' zero-terminated text header protected by a two-byte CRC, and from it derives each sensor's unit
' and alarm limits into the shared Alerts and Status arrays. It then reads fixed 21-byte records
' into the newest list view. A record whose first four bytes read as UInt32.MaxValue hands the
' rest of the stream to the signature reader, which closes it; a record one below that ends the
' block, so the caller parses a second header and data block onto another tab. Cells past active
' limits are tinted with alarm-priority colours, and the closed stream tells the caller to verify
' the file's checksum.
Imports System.io
Imports IxlaVia
Imports System.Runtime.Remoting.Messaging
Imports System.threading
Imports System.globalization
Imports ZedGraph
Imports System.Drawing.Printing
Partial Public Class frmViewData
    Inherits System.Windows.Forms.Form

#Region "Data-fields and properties"
    ' *** data fields

    ' *** variables for the sets of several sensors

#Region "Fill data"
    ' *** is called for each entry to fill it with the content
    Private Sub FillData(ByRef Data() As String, ByVal Number As Integer)
        ' Builds one row: the item text is the entry number and up to five strings follow as
        ' sub-items; any strings beyond five are ignored. UseItemStyleForSubItems is off so each
        ' cell's BackColor can be set on its own, as the alarm tinting needs.
        Dim litm As New ListViewItem
        Try
            Dim Len As Integer = Data.Length

            With litm   ' write the data to a list
                .Text = Number
                .UseItemStyleForSubItems = False
                If (Len > 0) Then .SubItems.Add(Data(0))
                If (Len > 1) Then .SubItems.Add(Data(1))
                If (Len > 2) Then .SubItems.Add(Data(2))
                If (Len > 3) Then .SubItems.Add(Data(3))
                If (Len > 4) Then .SubItems.Add(Data(4))
            End With

            ' The row is added only when the first string has 6 to 10 characters; an empty array
            ' throws on Data(0), the handler logs it and no row is added.
            If Data(0).Length > 5 And Data(0).Length < 11 Then
                ' only show this when at least month and day is filled
                lwDataTables(lwDataTables.Length - 1).Items.Add(litm)
            End If
        Catch Exc As Exception
            Event_Logg(Exc.Message, Exc.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Same row building as FillData but without the length filter, so every entry lands in the
    ''' newest list view, including one whose conversion failed; the binary reader uses this
    ''' variant.
    ''' </summary>
    Private Sub FillData2(ByRef Data() As String, ByVal Number As Integer)
        Dim litm As New ListViewItem
        Try
            Dim Len As Integer = Data.Length

            With litm   ' write the data to a list
                .Text = Number
                .UseItemStyleForSubItems = False
                If (Len > 0) Then .SubItems.Add(Data(0))
                If (Len > 1) Then .SubItems.Add(Data(1))
                If (Len > 2) Then .SubItems.Add(Data(2))
                If (Len > 3) Then .SubItems.Add(Data(3))
                If (Len > 4) Then .SubItems.Add(Data(4))
            End With
            lwDataTables(lwDataTables.Length - 1).Items.Add(litm)
        Catch Exc As Exception
            Event_Logg(Exc.Message, Exc.StackTrace)
        End Try
    End Sub
#End Region

#Region "Read binary file"
    ' *** mainFct
    Public Function ShowBinaryFile(ByVal Filename As String) As Boolean
        ' Holds the two leading bytes that identify the file format.
        Dim CheckFile As Byte() = New Byte(1) {}
        Dim BinaryFile As FileStream = Nothing
        Try
            Cursor = Cursors.WaitCursor
            Dim nametoshow As String = IO.Path.GetFileName(Filename)
            ' Only the first file loaded into the form sets the window title and CurrentFileName;
            ' later files only add tabs.
            If TabPages Is Nothing Then ' 1. page shows the first data
                Text = INI.ReadLanguageFile("[form.frmViewData]", "000003") & " - " & nametoshow
                CurrentFileName = Filename
            End If

            BinaryFile = New FileStream(Filename, FileMode.Open, FileAccess.Read)
            CheckFile(0) = CByte(BinaryFile.ReadByte)
            CheckFile(1) = CByte(BinaryFile.ReadByte)
            ' Both bytes must match. The stream is closed before the message box so the file is
            ' not held open while it shows, and returning here still runs the Finally block that
            ' resets the cursor.
            If Not CheckFile(0) = &H5B Or Not CheckFile(1) = &H23 Then ' [#
                BinaryFile.Close()
                MsgBox(INI.ReadLanguageFile("[form.frmViewData]", "000004"), MsgBoxStyle.Exclamation, INI.ReadLanguageFile("[form.frmViewData]", "000005"))
                Return False
            End If
            ' The stream overload expects the header to start at the first byte, so the two
            ' checked bytes are read again.
            BinaryFile.Seek(0, SeekOrigin.Begin) ' reset to the start

            AddTabPage(nametoshow)
            ' True comes back only when parsing stopped at a header-options record, with the
            ' stream just past that 21-byte record. The second call then reads the next header and
            ' data block onto a new tab, and the two last tabs are renamed to tell the blocks
            ' apart.
            Dim AlarmDiffs As Boolean = ShowBinaryFile(BinaryFile)
            If AlarmDiffs Then
                AddTabPage(nametoshow)
                TabPages(TabPages.Length - 2).Text = INI.ReadLanguageFile("[form.frmViewData]", "000050")
                TabPages(TabPages.Length - 1).Text = INI.ReadLanguageFile("[form.frmViewData]", "000051")
                UpdateLegend()
                ShowBinaryFile(BinaryFile)
            End If

            ' The signature reader closes the stream, so a closed stream means this file is signed.
            Dim SignedFile As Boolean = Not BinaryFile.CanRead
            ' SignatureTab may exist from an earlier file, so the closed-stream test is what ties
            ' the checksum check to this file.
            BinaryFile.Close()
            If SignatureTab IsNot Nothing AndAlso SignedFile Then
                ' A failed checksum only marks the signature text red; the data stays displayed
                ' and the function still returns True.
                If Not INI.TestChkSum(Filename, True) Then SignatureText.BackColor = Color.Red
            End If

            Return True
        Catch Exc As Exception
            ' After an exception the function falls through and returns False, the Boolean
            ' default.
            Event_Logg(Exc.Message, Exc.StackTrace)
        Finally
            Cursor = Cursors.Default
            ' Closing an already closed FileStream does not throw, so this runs on every path.
            If BinaryFile IsNot Nothing Then BinaryFile.Close()
        End Try
    End Function
    ''' <summary>
    ''' Parses one header-plus-data block from the current stream position into the newest tab's
    ''' header box and list views. Returns True if it stopped at a header-options record, so the
    ''' caller can read another block.
    ''' </summary>
    Public Function ShowBinaryFile(ByVal BinaryFile As FileStream) As Boolean
        Dim HeaderLines(50) As String
        ' Starts at 1024 bytes and grows by 256 whenever it fills while the header is read.
        Dim HeaderTemp() As Byte = New Byte(1023) {}
        Dim HeaderCount As Integer
        Dim ActValue As Byte
        Dim foundsignature As Boolean = False
        Dim foundheader As Boolean
        Dim Sensor1Found As Boolean
        Dim Sensor2Found As Boolean
        Dim Sensor3Found As Boolean
        Dim cnt As Integer
        Dim amount As Integer
        Dim i As Integer
        Dim x As Integer
        Dim tempstr As String = ""
        Dim CRLF() As Char = {ControlChars.Cr, ControlChars.Lf}
        Try
            i = 0
            Do
                ' Bytes are collected up to the first zero byte. Reading stops without a
                ' terminator once the count reaches the file length minus two or exceeds 5000.
                ActValue = CByte(BinaryFile.ReadByte) ' block start
                If ActValue = 0 Then
                    ' Trims the buffer to exactly i bytes; a zero as the very first byte leaves an
                    ' empty array.
                    ReDim Preserve HeaderTemp(i - 1) ' cut at the end
                Else
                    HeaderTemp(i) = ActValue
                    i += 1
                    If i = HeaderTemp.Length Then ReDim Preserve HeaderTemp(i + 255)
                    If i < BinaryFile.Length - 2 AndAlso i <= 5000 Then Continue Do
                End If
                Exit Do
            Loop

            ' read the crc
            Dim crc As Integer = BinaryFile.ReadByte
            crc += 256 * BinaryFile.ReadByte

            ' A mismatch does not stop loading; the header text turns red and a notice is appended
            ' to the title.
            If crc <> Protocol.CRC16(HeaderTemp, i) Then
                txtDataHeader(txtDataHeader.Length - 1).ForeColor = Color.Red
                Me.Text &= "   " & INI.ReadLanguageFile("[form.frmViewData]", "001110")
            End If

            For HeaderTemp_Index As Integer = 0 To HeaderTemp.Length - 1  ' split the lines
                ' Each byte becomes the character with the same code, and a space goes before
                ' every CR. Blank header lines therefore survive the split as a single space
                ' instead of being removed, which keeps the fixed line offsets used below: A CR LF
                ' CR LF B becomes the lines "A ", " ", "B".
                If HeaderTemp(HeaderTemp_Index) = 13 Then tempstr &= " "
                tempstr &= ChrW(HeaderTemp(HeaderTemp_Index))
            Next
            HeaderLines = tempstr.Split(CRLF, StringSplitOptions.RemoveEmptyEntries)

            txtDataHeader(txtDataHeader.Length - 1).Lines = HeaderLines
            ' Starts at -1 because the loop increments i before looking at a line.
            i = -1
            HeaderCount = 0
            Dim Unit1 As Command.eUnit = Command.eUnit.UNIT_NONE
            Dim Unit2 As Command.eUnit = Command.eUnit.UNIT_NONE
            Dim Unit3 As Command.eUnit = Command.eUnit.UNIT_NONE
            ' Each pass tests for sensor blocks 1, 2 and 3 in that order. A matched block moves i
            ' to its last line, so the next test in the same pass sees that line, and the loop
            ' ends at the line starting with [#D].
            Do
                i += 1
                ' Layout from line i: i+1 is name=unit, and i+2 and i+3 are the lower and upper
                ' high-priority limits. Alerts and Status are indexed (sensor, level, bound), with
                ' level 2 high, 1 mid and 0 low, and bound 0 lower and 1 upper.
                If HeaderLines(i).StartsWith("[#1]") And HeaderLines(i) <> "" Then ' one more header available
                    Dim TempUnit() As String = HeaderLines(i + 1).Split("=")
                    Dim tempstr1 As String = TempUnit(1).Trim
                    ' Any unit text other than AW, in any letter case, counts as plain humidity.
                    If tempstr1.ToUpper = "AW" Then
                        Unit1 = Command.eUnit.UNIT_HUMI_AW
                    Else
                        Unit1 = Command.eUnit.UNIT_HUMI
                    End If

                    Dim PreAdd As Boolean = False
                    Alerts(0, 2, 0) = RoVal(HeaderLines(i + 2).Split("=")(1))
                    ' Status records whether a bound is active: a limit written as -.- leaves it
                    ' off, whatever Alerts receives.
                    Status(0, 2, 0) = (HeaderLines(i + 2).Split("=")(1).Trim <> "-.-")
                    Alerts(0, 2, 1) = RoVal(HeaderLines(i + 3).Split("=")(1))
                    Status(0, 2, 1) = (HeaderLines(i + 3).Split("=")(1).Trim <> "-.-")

                    'Add a column to the list with a name
                    lwDataTables(lwDataTables.Length - 1).Columns.Add(HeaderLines(i + 1).Replace("=", ""), 100, HorizontalAlignment.Center)
                    ' The virtual list view is picked with the index of the newest data list view,
                    ' so both arrays must grow together.
                    lwVirtualTables(lwDataTables.Length - 1).Columns.Add(HeaderLines(i + 1).Replace("=", ""), 100, HorizontalAlignment.Center)

                    ' A block with one limit level has no mid or low limits.
                    Status(0, 1, 0) = False : Status(0, 1, 1) = False : Status(0, 0, 0) = False : Status(0, 0, 1) = False
                    'here we have a short header, so always add an empty threshold
                    If Not NextHeaderLines(HeaderLines, i + 4).Contains("#") Then
                        ' No # within the four lines after the high limits means those lines are
                        ' mid and low limits, not the next tag. Past the array end NextHeaderLines
                        ' gives an empty string, which also takes this branch, so each pair is
                        ' read only when enough lines exist.
                        PreAdd = True
                        If HeaderLines.Length > i + 5 Then ' and add Shoft threshold
                            TempUnit = HeaderLines(i + 4).Split("=")
                            Alerts(0, 1, 0) = RoVal(TempUnit(1))
                            Status(0, 1, 0) = (TempUnit(1).Trim <> "-.-")

                            TempUnit = HeaderLines(i + 5).Split("=")
                            Alerts(0, 1, 1) = RoVal(TempUnit(1))
                            Status(0, 1, 1) = (TempUnit(1).Trim <> "-.-")
                        End If

                        If HeaderLines.Length > i + 7 Then ' and add long threshold
                            TempUnit = HeaderLines(i + 6).Split("=")
                            Alerts(0, 0, 0) = RoVal(TempUnit(1))
                            Status(0, 0, 0) = (TempUnit(1).Trim <> "-.-")


                            TempUnit = HeaderLines(i + 7).Split("=")
                            Alerts(0, 0, 1) = RoVal(TempUnit(1))
                            Status(0, 0, 1) = (TempUnit(1).Trim <> "-.-")
                        End If
                    End If
                    i = CInt(i + 3 + IIf(PreAdd, 4, 0))
                    HeaderCount += 1
                    Sensor1Found = True
                End If

                If HeaderLines(i).StartsWith("[#2]") And HeaderLines(i) <> "" Then ' one more header available
                    Dim TempUnit() As String = HeaderLines(i + 1).Split("=")
                    Dim tempstr1 As String = TempUnit(1).Trim
                    ' ToUpper leaves the degree sign as it is, so both °F and °f select Fahrenheit
                    ' and anything else selects Celsius.
                    If tempstr1.ToUpper = "°F" Then
                        Unit2 = Command.eUnit.UNIT_F
                    Else
                        Unit2 = Command.eUnit.UNIT_C
                    End If

                    Dim PreAdd As Boolean = False
                    Alerts(1, 2, 0) = RoVal(HeaderLines(i + 2).Split("=")(1))
                    Status(1, 2, 0) = (HeaderLines(i + 2).Split("=")(1).Trim <> "-.-")
                    Alerts(1, 2, 1) = RoVal(HeaderLines(i + 3).Split("=")(1))
                    Status(1, 2, 1) = (HeaderLines(i + 3).Split("=")(1).Trim <> "-.-")

                    'Add a column to the list with a name
                    lwDataTables(lwDataTables.Length - 1).Columns.Add(HeaderLines(i + 1).Replace("=", ""), 100, HorizontalAlignment.Center)
                    lwVirtualTables(lwDataTables.Length - 1).Columns.Add(HeaderLines(i + 1).Replace("=", ""), 100, HorizontalAlignment.Center)

                    ' A block with one limit level has no mid or low limits.
                    Status(1, 1, 0) = False : Status(1, 1, 1) = False : Status(1, 0, 0) = False : Status(1, 0, 1) = False
                    'here we have a short header, so always add an empty threshold
                    If Not NextHeaderLines(HeaderLines, i + 4).Contains("#") Then
                        PreAdd = True
                        If HeaderLines.Length > i + 5 Then ' and add Shoft threshold
                            TempUnit = HeaderLines(i + 4).Split("=")
                            Alerts(1, 1, 0) = RoVal(TempUnit(1))
                            Status(1, 1, 0) = (TempUnit(1).Trim <> "-.-")

                            TempUnit = HeaderLines(i + 5).Split("=")
                            Alerts(1, 1, 1) = RoVal(TempUnit(1))
                            Status(1, 1, 1) = (TempUnit(1).Trim <> "-.-")
                        End If

                        If HeaderLines.Length > i + 7 Then ' and add long threshold
                            TempUnit = HeaderLines(i + 6).Split("=")
                            Alerts(1, 0, 0) = RoVal(TempUnit(1))
                            Status(1, 0, 0) = (TempUnit(1).Trim <> "-.-")


                            TempUnit = HeaderLines(i + 7).Split("=")
                            Alerts(1, 0, 1) = RoVal(TempUnit(1))
                            Status(1, 0, 1) = (TempUnit(1).Trim <> "-.-")
                        End If
                    End If
                    i = CInt(i + 3 + IIf(PreAdd, 4, 0))
                    HeaderCount += 1
                    Sensor2Found = True
                End If

                If HeaderLines(i).StartsWith("[#3]") And HeaderLines(i) <> "" Then ' one more header available
                    Dim TempUnit() As String = HeaderLines(i + 1).Split("=")
                    ' Unlike sensors 1 and 2, the unit text is not trimmed and is matched by
                    ' case-sensitive substring search. The first test that hits wins, so text
                    ' containing both BTU and lb maps to the BTU unit, and text matching none
                    ' leaves UNIT_NONE.
                    Dim tempstr1 As String = TempUnit(1)
                    If tempstr1.IndexOf("°C") > -1 Then
                        Unit3 = Command.eUnit.UNIT_C
                    ElseIf tempstr1.IndexOf("°F") > -1 Then
                        Unit3 = Command.eUnit.UNIT_F
                    ElseIf tempstr1.IndexOf("hPa") > -1 Then
                        Unit3 = Command.eUnit.UNIT_hPA
                    ElseIf tempstr1.IndexOf("HG") > -1 Then
                        Unit3 = Command.eUnit.UNIT_InHG
                    ElseIf tempstr1.IndexOf("PSI") > -1 Then
                        Unit3 = Command.eUnit.UNIT_PSI
                    ElseIf tempstr1.IndexOf("kJ") > -1 Then
                        Unit3 = Command.eUnit.UNIT_kJkg
                    ElseIf tempstr1.IndexOf("BTU") > -1 Then
                        Unit3 = Command.eUnit.UNIT_BTUlb
                    ElseIf tempstr1.IndexOf("m3") > -1 Then
                        Unit3 = Command.eUnit.UNIT_gm3
                    ElseIf tempstr1.IndexOf("ft") > -1 Then
                        Unit3 = Command.eUnit.UNIT_grft3
                    ElseIf tempstr1.IndexOf("g/kg") > -1 Then
                        Unit3 = Command.eUnit.UNIT_gkg
                    ElseIf tempstr1.IndexOf("lb") > -1 Then
                        Unit3 = Command.eUnit.UNIT_grlb
                    ElseIf tempstr1.IndexOf("rh") > -1 Then
                        Unit3 = Command.eUnit.UNIT_HUMI
                    End If

                    Dim PreAdd As Boolean = False
                    Alerts(2, 2, 0) = RoVal(HeaderLines(i + 2).Split("=")(1))
                    Status(2, 2, 0) = (HeaderLines(i + 2).Split("=")(1).Trim <> "-.-")
                    Alerts(2, 2, 1) = RoVal(HeaderLines(i + 3).Split("=")(1))
                    Status(2, 2, 1) = (HeaderLines(i + 3).Split("=")(1).Trim <> "-.-")

                    'Add a column to the list with a name
                    lwDataTables(lwDataTables.Length - 1).Columns.Add(HeaderLines(i + 1).Replace("=", ""), 100, HorizontalAlignment.Center)
                    lwVirtualTables(lwDataTables.Length - 1).Columns.Add(HeaderLines(i + 1).Replace("=", ""), 100, HorizontalAlignment.Center)

                    ' A block with one limit level has no mid or low limits.
                    Status(2, 1, 0) = False : Status(2, 1, 1) = False : Status(2, 0, 0) = False : Status(2, 0, 1) = False
                    'here we have a short header, so always add an empty threshold
                    If Not NextHeaderLines(HeaderLines, i + 4).Contains("#") Then
                        PreAdd = True
                        If HeaderLines.Length > i + 5 Then ' and add Shoft threshold
                            TempUnit = HeaderLines(i + 4).Split("=")
                            Alerts(2, 1, 0) = RoVal(TempUnit(1))
                            Status(2, 1, 0) = (TempUnit(1).Trim <> "-.-")

                            TempUnit = HeaderLines(i + 5).Split("=")
                            Alerts(2, 1, 1) = RoVal(TempUnit(1))
                            Status(2, 1, 1) = (TempUnit(1).Trim <> "-.-")
                        End If

                        If HeaderLines.Length > i + 7 Then ' and add long threshold
                            TempUnit = HeaderLines(i + 6).Split("=")
                            Alerts(2, 0, 0) = RoVal(TempUnit(1))
                            Status(2, 0, 0) = (TempUnit(1).Trim <> "-.-")


                            TempUnit = HeaderLines(i + 7).Split("=")
                            Alerts(2, 0, 1) = RoVal(TempUnit(1))
                            Status(2, 0, 1) = (TempUnit(1).Trim <> "-.-")
                        End If
                    End If
                    i = CInt(i + 3 + IIf(PreAdd, 4, 0))
                    HeaderCount += 1
                    Sensor3Found = True
                End If
            Loop Until HeaderLines(i).StartsWith("[#D]") And HeaderLines(i) <> "" ' start of the data section

            ' Each data record is exactly 21 bytes; TempArray receives the five strings for one
            ' row.
            Dim TempByte(20) As Byte
            Dim TempArray(4) As String
            ' BeginUpdate holds off repainting the list view for each added row until EndUpdate.
            lwDataTables(lwDataTables.Length - 1).BeginUpdate()

            i = 0
            Do
                i += 1
                ' i numbers the records from 1; a read shorter than 21 bytes ends the data.
                cnt = BinaryFile.Read(TempByte, 0, 21)
                If cnt < 21 Then ' okay, eof
                    Exit Do
                End If
                ' The first four bytes decide the record type: UInt32.MaxValue starts the
                ' signature, which ShowBinarySignature reads to the end before closing the stream.
                If BitConverter.ToUInt32(TempByte, 0) = UInt32.MaxValue Then
                    ShowBinarySignature(BinaryFile)
                    foundsignature = True
                    Exit Do
                End If
                ' MaxValue - 1 ends this block with the stream just past the marker record, which
                ' the caller uses to read a second block.
                If BitConverter.ToUInt32(TempByte, 0) = UInt32.MaxValue - 1 Then ' found header options
                    foundheader = True
                    Exit Do
                End If

                ' A failed conversion is only counted; the row is still added with whatever
                ' TempArray holds.
                If Not Cmd.BinaryEntryToText(TempByte, TempArray, Unit1, Unit2, Unit3) Then ' error when reading entry
                    amount += 1
                End If

                FillData2(TempArray, i)
            Loop Until False
            lwDataTables(lwDataTables.Length - 1).EndUpdate()
            ' i was incremented once more for the read or marker that ended the loop, so i - 1 is
            ' the record count. Three records and then end of file give i = 4 and a size of 3.
            lwVirtualTables(lwDataTables.Length - 1).VirtualListSize = i - 1

            ' All failed records are reported together in one message with their count.
            If amount > 0 Then ' wrong time only the amount because it would fill the log to hell
                MsgBox(Format(amount, "") & INI.ReadLanguageFile("[form.frmViewData]", "000007"), MsgBoxStyle.Exclamation, INI.ReadLanguageFile("[form.frmViewData]", "000005"))
            End If

            ' Within a row the low, mid and high checks run in that order, so a later match
            ' overwrites the colour and the highest matched level shows. With an upper low limit
            ' of 80 and an upper high limit of 85, a value of 90 gets the high-priority colour.
            For i = 0 To lwDataTables(lwDataTables.Length - 1).Items.Count - 1
                With lwDataTables(lwDataTables.Length - 1).Items(i)
                    ' Sensor columns start at sub-item 3. Inside the loop x is advanced by hand
                    ' once per found sensor, so one pass covers the sensors in adjacent columns
                    ' and Next x then moves past them.
                    For x = 3 To lwDataTables(lwDataTables.Length - 1).Columns.Count - 1
                        If Sensor1Found Then
                            If Status(0, 0, 0) AndAlso RoVal(.SubItems(x).Text) <= Alerts(0, 0, 0) Then .SubItems(x).BackColor = Color.FromArgb(INI.AlarmSettings.LowPriorityColor)
                            If Status(0, 0, 1) AndAlso RoVal(.SubItems(x).Text) >= Alerts(0, 0, 1) Then .SubItems(x).BackColor = Color.FromArgb(INI.AlarmSettings.LowPriorityColor)
                            If Status(0, 1, 0) AndAlso RoVal(.SubItems(x).Text) <= Alerts(0, 1, 0) Then .SubItems(x).BackColor = Color.FromArgb(INI.AlarmSettings.MidPriorityColor)
                            If Status(0, 1, 1) AndAlso RoVal(.SubItems(x).Text) >= Alerts(0, 1, 1) Then .SubItems(x).BackColor = Color.FromArgb(INI.AlarmSettings.MidPriorityColor)
                            If Status(0, 2, 0) AndAlso RoVal(.SubItems(x).Text) <= Alerts(0, 2, 0) Then .SubItems(x).BackColor = Color.FromArgb(INI.AlarmSettings.HighPriorityColor)
                            If Status(0, 2, 1) AndAlso RoVal(.SubItems(x).Text) >= Alerts(0, 2, 1) Then .SubItems(x).BackColor = Color.FromArgb(INI.AlarmSettings.HighPriorityColor)
                            x += 1
                        End If

                        If Sensor2Found Then
                            If Status(1, 0, 0) AndAlso RoVal(.SubItems(x).Text) <= Alerts(1, 0, 0) Then .SubItems(x).BackColor = Color.FromArgb(INI.AlarmSettings.LowPriorityColor)
                            If Status(1, 0, 1) AndAlso RoVal(.SubItems(x).Text) >= Alerts(1, 0, 1) Then .SubItems(x).BackColor = Color.FromArgb(INI.AlarmSettings.LowPriorityColor)
                            If Status(1, 1, 0) AndAlso RoVal(.SubItems(x).Text) <= Alerts(1, 1, 0) Then .SubItems(x).BackColor = Color.FromArgb(INI.AlarmSettings.MidPriorityColor)
                            If Status(1, 1, 1) AndAlso RoVal(.SubItems(x).Text) >= Alerts(1, 1, 1) Then .SubItems(x).BackColor = Color.FromArgb(INI.AlarmSettings.MidPriorityColor)
                            If Status(1, 2, 0) AndAlso RoVal(.SubItems(x).Text) <= Alerts(1, 2, 0) Then .SubItems(x).BackColor = Color.FromArgb(INI.AlarmSettings.HighPriorityColor)
                            If Status(1, 2, 1) AndAlso RoVal(.SubItems(x).Text) >= Alerts(1, 2, 1) Then .SubItems(x).BackColor = Color.FromArgb(INI.AlarmSettings.HighPriorityColor)
                            x += 1
                        End If

                        If Sensor3Found Then
                            If Status(2, 0, 0) AndAlso RoVal(.SubItems(x).Text) <= Alerts(2, 0, 0) Then .SubItems(x).BackColor = Color.FromArgb(INI.AlarmSettings.LowPriorityColor)
                            If Status(2, 0, 1) AndAlso RoVal(.SubItems(x).Text) >= Alerts(2, 0, 1) Then .SubItems(x).BackColor = Color.FromArgb(INI.AlarmSettings.LowPriorityColor)
                            If Status(2, 1, 0) AndAlso RoVal(.SubItems(x).Text) <= Alerts(2, 1, 0) Then .SubItems(x).BackColor = Color.FromArgb(INI.AlarmSettings.MidPriorityColor)
                            If Status(2, 1, 1) AndAlso RoVal(.SubItems(x).Text) >= Alerts(2, 1, 1) Then .SubItems(x).BackColor = Color.FromArgb(INI.AlarmSettings.MidPriorityColor)
                            If Status(2, 2, 0) AndAlso RoVal(.SubItems(x).Text) <= Alerts(2, 2, 0) Then .SubItems(x).BackColor = Color.FromArgb(INI.AlarmSettings.HighPriorityColor)
                            If Status(2, 2, 1) AndAlso RoVal(.SubItems(x).Text) >= Alerts(2, 2, 1) Then .SubItems(x).BackColor = Color.FromArgb(INI.AlarmSettings.HighPriorityColor)
                        End If
                    Next x
                End With
            Next i
            ShowChart(-1)
            Cursor = Cursors.Default
        Catch Exc As Exception
            Event_Logg(Exc.Message, Exc.StackTrace)
            ' On any error the form is hidden, the user is told and the form is closed; the method
            ' then returns whatever foundheader holds.
            Me.Visible = False
            MsgBox(INI.ReadLanguageFile("[form.Explorer]", "000020"))
            Me.Close()
        End Try
        Return foundheader
    End Function

    ' *** joins up to four header lines from Start, as far as they exist
    Private Function NextHeaderLines(ByVal Lines() As String, ByVal Start As Integer) As String
        ' Concatenates Lines(Start) through Lines(Start + 3), clipped at the array end; a Start
        ' past the end gives an empty string.
        Dim s As String = ""
        For n As Integer = Start To Math.Min(Start + 3, Lines.Length - 1)
            s &= Lines(n)
        Next
        Return s
    End Function

    ' *** display the signature of the file
    Private Sub ShowBinarySignature(ByRef BinReader As FileStream)
        ' The signature tab and its read-only fixed-pitch text box are created once per form and
        ' reused, so a later signed file replaces the text shown.
        Dim CRLF() As Char = {ControlChars.Cr, ControlChars.Lf}
        Try
            If SignatureTab Is Nothing Then
                ' create txtbox
                SignatureText = New TextBox
                With SignatureText
                    .Multiline = True
                    .Dock = DockStyle.Fill
                    .ReadOnly = True
                    .BackColor = Color.White
                    .ScrollBars = ScrollBars.Vertical
                    .Font = New Font("Courier New", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                End With
                SignatureTab = New TabPage(INI.ReadLanguageFile("[form.frmViewData]", "000602"))
                SignatureTab.Tag = "SIG-TAB"
                SignatureTab.Controls.Add(SignatureText)
                TabControl1.Controls.Add(SignatureTab)
            End If

            ' The buffer has Length - Position - 4 elements, so the file's last four bytes are not
            ' read; from position 100 in a 150-byte file, 46 bytes are read.
            Dim bHeadDat(CInt(BinReader.Length - BinReader.Position - 5)) As Byte
            BinReader.Read(bHeadDat, 0, CInt(BinReader.Length - BinReader.Position - 4))

            Dim sSignature As String = ""
            For cntA As Integer = 0 To bHeadDat.Length - 1
                ' Chr maps each byte through the current ANSI code page, unlike the ChrW used for
                ' the header.
                sSignature &= Chr(bHeadDat(cntA))
            Next cntA


            Dim TempArray() As String = sSignature.Split(CRLF, StringSplitOptions.RemoveEmptyEntries)
            ' and remove all the options
            For cntA As Integer = 0 To TempArray.Length - 1
                ' [#E] lines are blanked, and a [#e] line is blanked together with the line after
                ' it; blanked entries stay in the array and show as empty lines.
                If TempArray(cntA).StartsWith("[#E]") Then TempArray(cntA) = ""
                If TempArray(cntA).StartsWith("[#e]") Then
                    TempArray(cntA) = ""
                    If TempArray.Length > cntA + 1 Then TempArray(cntA + 1) = ""
                End If
            Next cntA

            SignatureText.Lines = TempArray
            TabControl1.SelectedTab = SignatureTab

            ' Closing here is the signal the caller reads through CanRead; if anything above
            ' throws, the stream stays open and the file counts as unsigned.
            BinReader.Close()
        Catch Exc As Exception
            Event_Logg(Exc.Message, Exc.StackTrace)
        End Try
    End Sub
#End Region

#End Region
End Class
