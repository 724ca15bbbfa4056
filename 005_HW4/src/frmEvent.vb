' Displays event logs in a four-column list with an optional header text box, checks every stored
' line against a CRC32, and prints, exports or opens files named in the rows. ShowEventData reads
' one sectioned event file: it turns header sections into text-box lines and passes each event
' line of the [#2] section to AddLine. ShowUserEvents walks the yearly user files from a chosen
' date onward and also feeds AddLine. AddLine chains each line's CRC onto the previous line's
' stored CRC through the field ie, so ie must be reset (AddLine with InitCRC True) before a fresh
' listing. Both readers start m_CRC_Error as True, any mismatch turns it False, and GetFooterLines
' reports it in the printed footer.
Imports System.IO

Public Class frmEvent
    '*********************************************************************************************************
    'Zur Ansicht der Ereignisse
    '*********************************************************************************************************
    Dim EventForm As frmEvent

    Private printFont As Font

    Public Sub New()
        'diese Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Menu captions and column headers come from language-file keys, so their text depends on
        ' the loaded language.
        MenuItem1.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000100")
        MenuItem2.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "000113") ' drucken

        mnuLoadPreviousEvents.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "003002")
        mnuSaveAs.Text = Var.INI.ReadLanguageFile("[form.frmViewData]", "003003")

        cmsSig.Text = Var.INI.ReadLanguageFile("[form.frmShowTextFile]", "000007")
        ' Loads the icon from the embedded resource Header.ico, looked up in this type's
        ' namespace; a missing resource throws here in the constructor.
        Dim EventIcon As New System.Drawing.Icon(Me.GetType(), "Header.ico")
        Me.Icon = EventIcon

        ' AddLine fills these four columns with date, time, message text and a detail value, which
        ' ItemActivate and the signature menu read as SubItems(3).
        lwDataTable.Columns.Add(Var.INI.ReadLanguageFile("[form.frmViewData]", "001201"), 80, HorizontalAlignment.Left)
        lwDataTable.Columns.Add(Var.INI.ReadLanguageFile("[form.frmViewData]", "001202"), 80, HorizontalAlignment.Left)
        lwDataTable.Columns.Add(Var.INI.ReadLanguageFile("[form.frmViewData]", "001203"), 250, HorizontalAlignment.Left)
        lwDataTable.Columns.Add(Var.INI.ReadLanguageFile("[form.frmViewData]", "001204"), 350, HorizontalAlignment.Left)
    End Sub

    '_________________________________________________________________________
    ''' <summary>
    ''' Füllt eine Zeile der Liste mit den übergebenen Daten aus
    ''' </summary>
    ''' <param name="Data"></param>
    ''' <remarks></remarks>
    Private Sub FillData(ByRef Data() As String)
        Dim NewData As New ListViewItem
        Dim l_Count As Integer

        Try
            ' Data(0) becomes the item text and up to four more entries become subitems, so
            ' entries past index 4 are ignored; an empty array fails on Data(0) and is only
            ' logged, adding no row.
            l_Count = Data.Length()
            NewData.Text = Data(0)
            ' Turning this off lets each cell keep its own colours instead of the item's.
            NewData.UseItemStyleForSubItems = False
            If l_Count > 1 Then
                NewData.SubItems.Add(Data(1))
            End If
            If l_Count > 2 Then
                NewData.SubItems.Add(Data(2))
            End If
            If l_Count > 3 Then
                NewData.SubItems.Add(Data(3))
            End If
            If l_Count > 4 Then
                NewData.SubItems.Add(Data(4))
            End If
            lwDataTable.Items.Add(NewData)
        Catch ex As Exception
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Zeigt den Inhalt einer Übergebenen Datei in einem ListView an (Eventfile)
    ''' </summary>
    ''' <param name="FileName"></param>
    ''' <param name="FromDate"></param>
    ''' <remarks></remarks>
    Public Sub ShowEventData(ByVal FileName As String, ByVal FromDate As Date)
        Dim LoggNumbers() As Byte = {11, 12, 13, 14, 15, 16, 26, 27, 28, 49}
        Dim Header(4) As String
        Dim Count As Integer
        Dim iCRC_ErrCnt As Integer
        Try
            ' Starts as "no mismatch"; a header line counted in iCRC_ErrCnt below, or a line that
            ' AddLine finds broken, sets it False.
            m_CRC_Error = True

            ' Title and Tag get the file name without its folder.
            Me.Text = IO.Path.GetFileName(FileName)
            Me.Tag = Me.Text
            lwDataTable.BeginUpdate()
            ' Encoding.Default reads the file in the system ANSI code page.
            Dim objReader As New StreamReader(FileName, System.Text.Encoding.Default)
            ' Each pass of this loop reads one line and tests the marker blocks in order on the
            ' same sLine, so a block that reads ahead can leave the next marker in sLine for a
            ' later block in the same pass.
            Do
                Dim sLine As String = ""
                sLine = objReader.ReadLine()
                ' The line after [#TITLE] is appended to the window caption.
                If sLine = "[#TITLE]" Then
                    sLine = objReader.ReadLine()
                    Me.Text = Me.Text & "  " & sLine
                End If
                If sLine = "[#H]" Then  'Header String auflisten
                    'App-Startzeit oder Truncated
                    'App-Stopzeit oder Normal shutdown
                    txtHeader.Visible = True
                    txtHeader.Height = 100

                    ' Slots 3 to 12 receive up to ten header lines, with Count 0 in slot 3 and
                    ' Count 9 in slot 12; the first label uses key 001099 and the rest Count+1100,
                    ' e.g. Count 8 gives Format(1108, "000000") = "001108".
                    Dim Data(14) As String
                    Data(0) = Me.Text & "   " & Format(Now, "Long date") & "  " & Format(Now, "Long time")
                    Data(1) = "________________________________________________________________________________"
                    Data(2) = ""

                    For Count = 0 To 9
                        sLine = objReader.ReadLine
                        ' An empty line ends the header early and leaves the remaining slots
                        ' Nothing.
                        If sLine = "" Then Exit For
                        Dim TimeData() As String = sLine.Split(vbTab)
                        ' A line that does not split into exactly four tab fields gets no label
                        ' and no CRC check, is not counted as a mismatch, and its slot stays
                        ' Nothing.
                        If TimeData.Length <> 4 Then
                            sLine = Var.INI.ReadLanguageFile("[form.frmViewData]", "001110")
                        Else
                            ' The first field counts 5-second steps from the code's base instant,
                            ' e.g. 17280 becomes 86400 s, exactly one day after it.
                            Dim LogTime As DateTime = DateAdd(DateInterval.Second, CLng(TimeData(0)) * 5, #1/1/2000#)
                            ' The CRC is the text after the last tab; the check below hashes the
                            ' rest plus one trailing tab, so the stored value covers the line up
                            ' to and including that tab.
                            Dim CRC As String = sLine.Substring(sLine.LastIndexOf(Chr(9)) + 1)
                            sLine = sLine.Substring(0, sLine.LastIndexOf(Chr(9)))
                            Dim sLanguageFile As String = Format(Count + 1100, "000000")
                            If Count = 0 Then
                                Data(Count + 3) = Var.INI.ReadLanguageFile("[form.frmViewData]", "001099")
                            Else
                                Data(Count + 3) = Var.INI.ReadLanguageFile("[form.frmViewData]", sLanguageFile)
                            End If

                            If Protocol.CRC32(sLine & vbTab) = CRC Then
                                Data(Count + 3) &= "  " & Format(LogTime, "Short Date")
                                Data(Count + 3) &= " " & Format(LogTime, "Long Time")
                                Data(Count + 3) &= "  " & TimeData(1)
                                Data(Count + 3) &= "  " & TimeData(2)
                            Else
                                ' A mismatch keeps the label but shows the error text 001110
                                ' instead of time and values, and counts toward clearing
                                ' m_CRC_Error.
                                iCRC_ErrCnt += 1
                                Data(Count + 3) &= "  --> " & Var.INI.ReadLanguageFile("[form.frmViewData]", "001110")
                            End If
                        End If
                    Next
                    Data(13) = "________________________________________________________________________________"
                    Data(14) = ""
                    ' Only slots 0–3 and 11–14 are shown, which are the first header line and the
                    ' ninth and tenth (Count 8 and 9); slots 4–10 are still read and checked, so
                    ' their mismatches count even though they are not displayed.
                    Dim Data2() As String = {Data(0), Data(1), Data(2), _
                    Data(3), Data(11), Data(12), Data(13), Data(14)}
                    txtHeader.Lines = Data2

                End If
                ' [#A] is a two-line header: Count 0 and 1 fill slots 3 and 4 with labels 001108
                ' and 001109, the same keys the [#H] block uses for its ninth and tenth lines.
                If sLine = "[#A]" Then
                    txtHeader.Visible = True
                    txtHeader.Height = 100
                    Dim Data(6) As String
                    Data(0) = Me.Text & "   " & Format(Now, "Long date") & "  " & Format(Now, "Long time")
                    Data(1) = "________________________________________________________________________________"
                    Data(2) = ""

                    For Count = 0 To 1
                        sLine = objReader.ReadLine
                        If sLine = "" Then Exit For
                        Dim TimeData() As String = sLine.Split(vbTab)
                        If TimeData.Length <> 4 Then
                            sLine = Var.INI.ReadLanguageFile("[form.frmViewData]", "001110")
                        Else
                            Dim LogTime As DateTime = DateAdd(DateInterval.Second, CLng(TimeData(0)) * 5, #1/1/2000#)
                            Dim CRC As String = sLine.Substring(sLine.LastIndexOf(Chr(9)) + 1)
                            sLine = sLine.Substring(0, sLine.LastIndexOf(Chr(9)))
                            If Count = 0 Then
                                Data(Count + 3) = Var.INI.ReadLanguageFile("[form.frmViewData]", "001108")
                            Else
                                Data(Count + 3) = Var.INI.ReadLanguageFile("[form.frmViewData]", "001109")
                            End If
                            If Protocol.CRC32(sLine & vbTab) = CRC Then
                                Data(Count + 3) &= "  " & Format(LogTime, "Short Date")
                                Data(Count + 3) &= " " & Format(LogTime, "Long Time")
                                Data(Count + 3) &= "  " & TimeData(1)
                                Data(Count + 3) &= "  " & TimeData(2)
                            Else
                                iCRC_ErrCnt += 1
                                Data(Count + 3) &= "  --> " & Var.INI.ReadLanguageFile("[form.frmViewData]", "001110")
                            End If
                        End If
                    Next
                    Data(5) = "________________________________________________________________________________"
                    Data(6) = ""
                    txtHeader.Lines = Data

                End If
                ' [#1] holds free-text lines, each ending in a tab and its CRC; the text box is
                ' made taller for them.
                If sLine = "[#1]" Then
                    txtHeader.Visible = True
                    txtHeader.Height = 200
                    Dim Data(2) As String
                    Data(0) = Me.Text & "   " & Format(Now, "Long date") & "  " & Format(Now, "Long time")
                    Data(1) = "________________________________________________________________________________"
                    Data(2) = ""

                    Count = 0
                    Do
                        sLine = objReader.ReadLine
                        ' Reading stops on an empty line, at end of file, or on a line with no tab
                        ' such as the next marker; that line stays in sLine so the [#2] test below
                        ' still sees it.
                        If sLine = "" Or objReader.Peek = -1 Or sLine.LastIndexOf(Chr(9)) = -1 Then Exit Do
                        Dim CRC As String = sLine.Substring(sLine.LastIndexOf(Chr(9)) + 1)
                        sLine = sLine.Substring(0, sLine.LastIndexOf(Chr(9)))
                        ' ReDim Preserve grows the array by one slot per line and keeps the three
                        ' title lines in front.
                        ReDim Preserve Data(Count + 3)
                        If Protocol.CRC32(sLine & vbTab) = CRC Then
                            Data(Count + 3) = sLine
                        Else
                            iCRC_ErrCnt += 1
                            Data(Count + 3) = sLine & "  --> " & Var.INI.ReadLanguageFile("[form.frmViewData]", "001110")
                        End If
                        Count += 1
                    Loop
                    txtHeader.Lines = Data
                End If
                If sLine = "[#2]" Then

                    ' Event lines go to AddLine until an empty line, [#3] or end of file; the body
                    ' runs once before Peek is tested, so the line right after [#2] is always
                    ' read.
                    Do
                        sLine = objReader.ReadLine
                        If sLine = "" Or sLine = "[#3]" Then Exit Do
                        AddLine(sLine)
                    Loop While objReader.Peek <> -1
                End If
            Loop While objReader.Peek <> -1
            ' Header and [#1] mismatches are only counted while reading and become the flag here,
            ' once; AddLine clears the flag directly for [#2] lines.
            If iCRC_ErrCnt > 0 Then m_CRC_Error = False

            objReader.Close()
            lwDataTable.EndUpdate()
        Catch Exp As Exception
            Call Var.Event_Logg(Exp.Message, Exp.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Zeigt die Usereintragungen an
    ''' </summary>
    ''' <param name="FromDate"></param>
    ''' <remarks></remarks>
    Public Sub ShowUserEvents(ByVal FromDate As Date)
        Dim sLine As String
        Dim Zeile() As String
        Dim sFileName As String
        Dim objReader As StreamReader
        Dim CurrentDate As DateTime
        Dim Viewdate As DateTime
        Dim sCRC As String = ""
        Try
            m_CRC_Error = True
            ' Viewdate advances one year per pass, so files are read from FromDate's year through
            ' the current year, e.g. FromDate in 2021 with the clock in 2023 reads the 2021, 2022
            ' and 2023 files; at least one year is read even if FromDate lies beyond the current
            ' year.
            Viewdate = FromDate
            lwDataTable.BeginUpdate()
            Do
                ' Each year has its own HW4USER_yyyy.evt in the configured user-event folder; a
                ' year without a file is skipped silently.
                sFileName = IniFile.StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" & Format(Viewdate.Year, "0000") & ".evt"
                Dim objFile As New FileInfo(sFileName)

                If objFile.Exists Then
                    ' Caption and Tag end up naming the last existing year file, and Tag becomes
                    ' the file name on the printout.
                    Me.Text = "HW4USER_" & Format(Viewdate.Year, "0000") & ".evt"
                    Me.Tag = "HW4USER_" & Format(Viewdate.Year, "0000") & ".evt"
                    objReader = New StreamReader(sFileName, System.Text.Encoding.Default)

                    ' Skips everything up to the [#2] marker; in a file without it the reader
                    ' reaches end of file and no lines are added.
                    Do
                        sLine = objReader.ReadLine()
                    Loop Until sLine = "[#2]" Or objReader.Peek = -1

                    Do While objReader.Peek > -1
                        sLine = objReader.ReadLine()
                        Zeile = sLine.Split(vbTab)
                        ' The second field is the time stamp in 5-second steps; a line with fewer
                        ' than two fields keeps the previous CurrentDate, which starts at
                        ' DateTime.MinValue.
                        If Zeile.Length > 1 Then
                            CurrentDate = DateAdd(DateInterval.Second, CLng(Zeile(1)) * 5, #1/1/2000#)
                        End If

                        ' Wenn Kontrollpunkt erreicht ist, dann Zeile hinzufügen
                        If CurrentDate >= FromDate Then
                            ' Once one line reaches FromDate, the date is not checked again, and
                            ' the loop below adds the rest of the file. The next year's file then
                            ' chains on from the last line shown, not from sCRC.
                            AddLine(sLine, sCRC)
                            sCRC = ""
                            Exit Do
                        End If
                        ' Ansonsten CRC speichern
                        If Zeile.Length > 4 Then
                            sCRC = Zeile(4)
                        End If
                    Loop

                    ' Later lines pass no PreviousCRC, so AddLine takes the predecessor from ie,
                    ' which it set from the line before.
                    While objReader.Peek > -1
                        sLine = objReader.ReadLine()
                        AddLine(sLine)
                    End While
                    objReader.Close()
                End If
                Viewdate = Viewdate.AddYears(1)

            Loop While Viewdate.Year <= Now.Year

            lwDataTable.EndUpdate()
        Catch Exp As Exception
            Call Var.Event_Logg(Exp.Message, Exp.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Running CRC chain shared across AddLine calls and across year files: after each full line it
    ''' holds that line's stored CRC, and only AddLine with InitCRC True clears it.
    ''' </summary>
    Dim ie As String

    ''' <summary>
    ''' Adds one event line as a row of date, time, message text and detail cell, painted red when
    ''' its CRC fails. The expected CRC is CRC32 of PreviousCRC (or ie when that is empty) followed
    ''' by the first four fields, each with a trailing tab, compared with the fifth field.
    ''' </summary>
    Private Sub AddLine(ByVal Zeile As String, Optional ByVal PreviousCRC As String = "", Optional ByVal InitCRC As Boolean = False)
        Dim LogNo() As Byte = {11, 12, 13, 14, 15, 16, 26, 27, 28, 49}
        Dim CreateNew As New ListViewItem
        Try
            If PreviousCRC = "" Then PreviousCRC = ie

            ' With InitCRC the call only resets the chain and returns without adding a row; Zeile
            ' and PreviousCRC are ignored then.
            If InitCRC Then
                ie = ""
                Exit Sub
            Else
                Dim sFields() As String = Zeile.Split(Chr(9))
                ' A line with fewer than five tab fields cannot be checked, so it gets a red
                ' placeholder row with the error text and leaves ie and m_CRC_Error unchanged.
                If sFields.Length < 5 Then
                    CreateNew.Text = "?"
                    CreateNew.SubItems.Add("?")
                    CreateNew.SubItems.Add(Var.INI.ReadLanguageFile("[form.frmViewData]", "001110"))
                    CreateNew.SubItems.Add("")
                    CreateNew.BackColor = System.Drawing.Color.Red
                Else
                    ' The step count is clamped to 0..315576000, which at 5 s per step keeps the
                    ' time within 1,577,880,000 s (50 years of 365.25 days) after the base
                    ' instant; a non-numeric field throws in CDbl and is only logged.
                    If CDbl(sFields(1)) < 0 Then sFields(1) = CStr(0)
                    If CDbl(sFields(1)) > 315576000 Then sFields(1) = CStr(315576000)

                    Dim Zeit As DateTime = DateAdd(DateInterval.Second, CLng(sFields(1)) * 5, #1/1/2000#)
                    CreateNew.Text = Format(Zeit, "Short Date")
                    CreateNew.SubItems.Add(Format(Zeit, "Long Time"))

                    ' Rejoining the four fields with tabs rebuilds the text this check hashes,
                    ' without the stored CRC.
                    Dim ZeileOhneCRC As String = sFields(0) & vbTab & _
                                        sFields(1) & vbTab & _
                                        sFields(2) & vbTab & _
                                        sFields(3) & vbTab

                    ie = Protocol.CRC32(PreviousCRC & ZeileOhneCRC)

                    ' Val takes the leading number of field 2, e.g. "12" gives 12, which is looked
                    ' up below as key "000012".
                    Dim MessageNo As Integer = Val(sFields(2))

                    ' Übersetzungen holen
                    CreateNew.SubItems.Add(Var.INI.ReadLanguageFile("[Event.Messages]", Format(MessageNo, "000000")))

                    ' Below 256 the detail cell is added only when the number is in LogNo, as a
                    ' channel label with RoVal's value plus one, and other such messages get no
                    ' fourth cell; 256 to 998 show the raw fourth field, and 999 and above an
                    ' empty cell.
                    If MessageNo < 256 Then
                        'the loop will find the value for MessageNo and enter the value for channel in column 3, DO NOT CHANGE THIS!
                        For i = 0 To LogNo.Length - 1
                            If LogNo(i) = MessageNo Then
                                CreateNew.SubItems.Add(Var.INI.ReadLanguageFile("[form.sys]", "000005") & " " & Format(Var.RoVal(sFields(3)) + 1, ""))
                            End If
                        Next
                    Else
                        If MessageNo < 999 Then
                            CreateNew.SubItems.Add(sFields(3))
                        Else
                            CreateNew.SubItems.Add("")
                        End If
                    End If

                    ' A mismatch paints only this row red and clears m_CRC_Error; nothing here
                    ' sets the flag back to True.
                    If ie <> sFields(4) Then
                        m_CRC_Error = False
                        CreateNew.BackColor = System.Drawing.Color.Red 'Wenn CRC-Fehler festgestellt, wird die Zeile in roter Farbe dargestellt
                    End If
                    ' The chain continues from the stored CRC, not the computed one, so a line
                    ' whose text alone differs is flagged on its own, while a changed stored CRC
                    ' also flags the following line.
                    ie = sFields(4)
                End If
            End If
            ' Both the placeholder and the full row reach this point; an exception above skips it,
            ' so a line that fails to parse adds no row.
            lwDataTable.Items.Add(CreateNew)
        Catch Exp As Exception
            Call Var.Event_Logg(Exp.Message, Exp.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Startet die angewählte Datei
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lwDataTable_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lwDataTable.ItemActivate
        Dim FileName As String
        Dim DateiName As String

        Try
            ' Only rows with all four cells carry a target; the fourth cell's text is treated as a
            ' path and dispatched by its upper-cased ending. With nothing selected,
            ' SelectedItems(0) throws and is only logged.
            If lwDataTable.SelectedItems(0).SubItems.Count >= 4 Then
                ' For .XLS, .LOG and .EVT a missing file exits quietly; the .DAT, .TXT and .DOC
                ' branches simply do nothing then.
                If lwDataTable.SelectedItems(0).SubItems(3).Text.ToUpper.EndsWith(".XLS") Then
                    FileName = lwDataTable.SelectedItems(0).SubItems(3).Text
                    Dim FileInfo As New FileInfo(FileName)
                    If FileInfo.Exists Then
                        DateiName = FileName
                    Else
                        'Datei nicht vorhanden
                        Exit Sub
                    End If
                    ' Grafik anzeigen
                    DateiName = lwDataTable.SelectedItems(0).SubItems(3).Text
                    Me.Cursor = Cursors.WaitCursor
                    ' The data viewer is shown first and then given a one-element file list.
                    Dim Grafik As New frmViewData2
                    Grafik.Show()
                    Grafik.LoadFiles(New String() {DateiName})
                    Me.Cursor = Cursors.Default

                ElseIf lwDataTable.SelectedItems(0).SubItems(3).Text.ToUpper.EndsWith(".LOG") Then
                    FileName = lwDataTable.SelectedItems(0).SubItems(3).Text
                    Dim FileInfo As New FileInfo(FileName)
                    If FileInfo.Exists Then
                        DateiName = FileName
                    Else
                        'Datei nicht vorhanden
                        Exit Sub
                    End If
                    ' Grafik anzeigen
                    Me.Cursor = Cursors.WaitCursor
                    Dim Grafik As New frmViewData2
                    Grafik.Show()
                    Grafik.LoadFiles(New String() {DateiName})
                    Me.Cursor = Cursors.Default

                ElseIf lwDataTable.SelectedItems(0).SubItems(3).Text.ToUpper.EndsWith(".EVT") Then
                    Dim FileName2 As String = lwDataTable.SelectedItems(0).SubItems(3).Text
                    Dim FileInfo As New FileInfo(FileName2)
                    If FileInfo.Exists Then
                        DateiName = FileName2
                    Else
                        'Datei nicht vorhanden
                        Exit Sub
                    End If
                    ' A new event form opens with the previous-events menu hidden, since that menu
                    ' reloads the yearly user files rather than this file.
                    Me.EventForm = New frmEvent
                    Me.EventForm.Visible = True
                    Me.EventForm.mnuLoadPreviousEvents.Visible = False
                    ' Ereignisse anzeigen
                    EventForm.ShowEventData(DateiName, #1/1/1900#)

                ElseIf lwDataTable.SelectedItems(0).SubItems(3).Text.ToUpper.EndsWith(".DAT") Then
                    FileName = lwDataTable.SelectedItems(0).SubItems(3).Text
                    Dim FileInfo As New FileInfo(FileName)
                    If FileInfo.Exists Then
                        DateiName = FileName
                        ' .DAT opens modally and its form is disposed once closed, while .TXT and
                        ' .DOC open non-modally.
                        Dim TextFile As New frmsys(DateiName)

                        TextFile.ShowDialog()
                        TextFile.Dispose()
                    End If

                ElseIf lwDataTable.SelectedItems(0).SubItems(3).Text.ToUpper.EndsWith(".TXT") Then
                    FileName = lwDataTable.SelectedItems(0).SubItems(3).Text
                    Dim FileInfo As New FileInfo(FileName)
                    If FileInfo.Exists Then
                        DateiName = FileName
                        Dim TextFile As New frmShowTextFile(DateiName)
                        TextFile.Show()
                    End If

                ElseIf lwDataTable.SelectedItems(0).SubItems(3).Text.ToUpper.EndsWith(".DOC") Then
                    FileName = lwDataTable.SelectedItems(0).SubItems(3).Text
                    Dim FileInfo As New FileInfo(FileName)
                    If FileInfo.Exists Then
                        DateiName = FileName
                        Dim TextFile As New frmShowTextFile(DateiName)
                        TextFile.Show()
                    End If

                ElseIf lwDataTable.SelectedItems(0).SubItems(3).Text.ToUpper.EndsWith(".PDF") Then
                    ' The shell opens the PDF with the program registered for that type.
                    System.Diagnostics.Process.Start(lwDataTable.SelectedItems(0).SubItems(3).Text)

                ElseIf lwDataTable.SelectedItems(0).SubItems(3).Text.ToUpper.Contains(".PDF") And lwDataTable.SelectedItems(0).SubItems(3).Text.ToUpper.Contains("[ID: ") Then
                    ' Reached only when the text contains .PDF and "[ID: " but does not end in
                    ' .PDF, because the EndsWith branch is tested first; the path is the trimmed
                    ' text before the first "[".
                    Dim ZeilePDF As String = lwDataTable.SelectedItems(0).SubItems(3).Text
                    System.Diagnostics.Process.Start(ZeilePDF.Substring(0, ZeilePDF.IndexOf("[")).Trim)

                End If
            End If
        Catch Exp As Exception
            Call Var.Event_Logg(Exp.Message, Exp.StackTrace)
        End Try

    End Sub

    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Try
            ' The header box lines are printed only while the box is visible, which is after a
            ' header section was read.
            Dim PData As New PrintTable

            If txtHeader.Visible Then
                PData.HeaderLines = txtHeader.Lines
            End If
            PData.Data = lwDataTable
            PData.FooterLines = GetFooterLines()

            PData.Filename = CStr(Me.Tag)
            PData.PrintData(True)

        Catch Exp As Exception
            Call Var.Event_Logg(Exp.Message, Exp.StackTrace)
            ' Any printing failure is logged and reported with message 000008.
            MessageBox.Show(Var.INI.ReadLanguageFile("[form.frmViewData]", "000008")) 'Drucker
        End Try


    End Sub

    Private Function GetFooterLines() As String()
        ' Builds ten fixed footer lines: the name and description of the current setup, the user,
        ' the program file version, the licence ID and serial, and the CRC status. On an exception
        ' the function returns Nothing, so the caller gets no footer.
        Dim l_Data(9) As String
        Try
            l_Data(0) = "________________________________________________________________________________"
            l_Data(1) = Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000021") 'Activation File
            l_Data(2) = Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000022") & Var.sMeName 'Name
            l_Data(3) = Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000023") & Var.sMeDescript 'Description
            l_Data(4) = Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000025") & Var.sUserID 'User
            l_Data(5) = "________________________________________________________________________________"
            l_Data(6) = Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000026") & " "
            l_Data(6) &= Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000015") & _
                        System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion
            ' The ID is padded to two digits and the serial to eight, e.g. 7 and 1234 print as "07
            ' 00001234".
            l_Data(7) = Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000028") & _
                        Format(IniFile.StrLiscense.ByLiscenseID, "00") & " " & _
                        Format(IniFile.StrLiscense.lLiscenseSNR, "00000000") 'Liscense SNR
            l_Data(8) = "________________________________________________________________________________"
            l_Data(9) = Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000047") & " " 'CRC-Status
            ' True means no mismatch was found, so True picks key 000053 and False picks 000054.
            If m_CRC_Error Then
                l_Data(9) &= Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000053")
            Else
                l_Data(9) &= Var.INI.ReadLanguageFile("[form.Programming.protocol]", "000054")
            End If

            Return l_Data

        Catch Exp As Exception
            Call Var.Event_Logg(Exp.Message, Exp.StackTrace)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' True means no CRC mismatch in the current listing; each reader sets it True at its start,
    ''' and only mismatches set it False.
    ''' </summary>
    Dim m_CRC_Error As Boolean

    Private Sub mnuLoadPreviousEvents_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLoadPreviousEvents.Click
        Try
            Dim Data As New frmDateSelect
            Data.ShowDialog()
            If Data.DialogResult = Windows.Forms.DialogResult.OK Then
                Dim Datum As DateTime = Data.GetResult()
                ' In Dataview ausgabe mit Datum von BOX
                AddLine("", "", True)
                lwDataTable.Items.Clear()
                ShowUserEvents(Datum)
            End If

        Catch Exp As Exception
            Call Var.Event_Logg(Exp.Message, Exp.StackTrace)
        End Try
    End Sub

    Private Sub mnuSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSaveAs.Click
        Try

            Dim objDialog As New SaveFileDialog
            ' With AddExtension and DefaultExt, .xls is appended when the user types no extension.
            objDialog.DefaultExt = "XLS"
            objDialog.AddExtension = True
            objDialog.Filter = Var.INI.ReadLanguageFile("[form.Alarm]", "000142") & " (*.xls)|*.xls"
            If objDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                SaveToXLS(objDialog.FileName)

            End If

        Catch Exp As Exception
            Call Var.Event_Logg(Exp.Message, Exp.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the list as tab-separated text under the chosen name, overwriting an existing file:
    ''' one row of column headers, then one row per item, with every cell followed by a tab.
    ''' </summary>
    Private Sub SaveToXLS(ByVal FileName As String)
        Try
            ' Encoding.Default writes in the system ANSI code page, matching how the event files
            ' are read.
            Dim objFile As New StreamWriter(FileName, False, System.Text.Encoding.Default)

            For Each CurrentColumn As ColumnHeader In lwDataTable.Columns
                objFile.Write(CurrentColumn.Text & vbTab)
            Next
            objFile.WriteLine()

            For Each CurrentLine As ListViewItem In lwDataTable.Items
                Dim i As Integer
                ' Rows keep their own cell count, so an item without a detail cell has one field
                ' fewer than the header row.
                For i = 0 To CurrentLine.SubItems.Count - 1

                    objFile.Write(CurrentLine.SubItems(i).Text & vbTab)
                Next
                objFile.WriteLine()
            Next

            objFile.Close()
        Catch Exp As Exception
            Call Var.Event_Logg(Exp.Message, Exp.StackTrace)
        End Try
    End Sub

    Private Sub cmsSig_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsSig.Opening
        ' The menu is cancelled by default and allowed only for a single selected row with exactly
        ' four cells whose fourth ends in .TXT.
        e.Cancel = True
        If lwDataTable.SelectedItems.Count = 1 Then
            If lwDataTable.SelectedItems(0).SubItems.Count = 4 Then
                If lwDataTable.SelectedItems(0).SubItems(3).Text.ToUpper.EndsWith(".TXT") Then
                    e.Cancel = False
                End If
            End If
        End If
    End Sub

    Private Sub DateiSignierenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateiSignierenToolStripMenuItem.Click
        ' Checks the same conditions as cmsSig_Opening before opening the signature form modally
        ' for that .TXT path.
        If lwDataTable.SelectedItems.Count = 1 Then
            If lwDataTable.SelectedItems(0).SubItems.Count = 4 Then
                If lwDataTable.SelectedItems(0).SubItems(3).Text.ToUpper.EndsWith(".TXT") Then
                    Dim FileName As String = lwDataTable.SelectedItems(0).SubItems(3).Text
                    Dim OpenFile As New frmElelctronicSig(FileName)
                    OpenFile.ShowDialog()
                End If

            End If
        End If
    End Sub
End Class
