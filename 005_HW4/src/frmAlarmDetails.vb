''' <summary>
''' Shows one alarm-file entry in a details form, lets the user acknowledge it with a text, and can
''' print the details as a table. The constructor first recolours the state icons from the
''' configured priority colours and then loads the translated labels; ShowInfo must then be called
''' to fill the detail rows from the entry and store it in Tag. OK raises FormIsClosed with that
''' entry and the typed text, and remembers new texts in a list shared by all instances and in a
''' text file. Typing in the acknowledge box shows matching remembered texts in ListBox1, and the
''' list takes over the Escape key while it is visible.
''' </summary>
Public Class frmAlarmDetails
    Private Shared _TemplateItems As List(Of String)
    Private Shared _TemplateFileName As String = IniFile.StrHW4Set.AlarmFilePath & "\AlarmAcknowledgeTexts.txt"

    Private isRunningXPOrLater As Boolean = OSFeature.Feature.IsPresent(OSFeature.Themes)

    Public Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        CreateColoredItems()
        InitLanguage()
    End Sub

    ''' <summary>
    ''' Sets the caption, buttons and the row labels of ListView1 from the "[form.Alarm]" section of
    ''' the language file. Rows 0, 9 and 15 are section headers and rows 8 and 14 get no text.
    ''' btnPrint_Click and ShowInfo rely on these row numbers, so rows must not be reordered in the
    ''' designer without changing both. If any lookup or row index throws, the remaining assignments
    ''' are skipped and only a log entry is written.
    ''' </summary>
    Public Sub InitLanguage()
        Try
            Me.Text = INI.ReadLanguageFile("[form.Alarm]", "000060")
            lblTxtAlarmCancel.Text = INI.ReadLanguageFile("[form.Alarm]", "000024")
            btnOK.Text = INI.ReadLanguageFile("[form.Alarm]", "000061")
            btnCancel.Text = INI.ReadLanguageFile("[form.Alarm]", "000062")
            btnPrint.Text = INI.ReadLanguageFile("[form.Alarm]", "000218")
            lblTxtAlarmDesc.Text = INI.ReadLanguageFile("[form.Alarm]", "000063")
            lblCancelName.Text = INI.ReadLanguageFile("[form.Alarm]", "000056")
            ' The grey fore colour of this box, not its text, marks the text as the placeholder.
            ' The Enter and MouseDown handlers and btnOK_Click all test for that colour.
            txtAlarmCancel.Text = INI.ReadLanguageFile("[form.Alarm]", "000219") & "..."


            ListView1.Items(0).Text = INI.ReadLanguageFile("[form.Alarm]", "000200")
            ListView1.Items(1).Text = INI.ReadLanguageFile("[form.Alarm]", "000203")
            ListView1.Items(2).Text = INI.ReadLanguageFile("[form.Alarm]", "000204")
            ListView1.Items(3).Text = INI.ReadLanguageFile("[form.Alarm]", "000205")
            ListView1.Items(4).Text = INI.ReadLanguageFile("[form.Alarm]", "000206")
            ListView1.Items(5).Text = INI.ReadLanguageFile("[form.Alarm]", "000207")
            ListView1.Items(6).Text = INI.ReadLanguageFile("[form.Alarm]", "000208")
            ListView1.Items(7).Text = INI.ReadLanguageFile("[form.Alarm]", "000340")

            ListView1.Items(9).Text = INI.ReadLanguageFile("[form.Alarm]", "000201")
            ListView1.Items(10).Text = INI.ReadLanguageFile("[form.Alarm]", "000209")
            ListView1.Items(11).Text = INI.ReadLanguageFile("[form.Alarm]", "000210")
            ListView1.Items(12).Text = INI.ReadLanguageFile("[form.Alarm]", "000211")
            ListView1.Items(13).Text = INI.ReadLanguageFile("[form.Alarm]", "000212")

            ListView1.Items(15).Text = INI.ReadLanguageFile("[form.Alarm]", "000202")
            ListView1.Items(16).Text = INI.ReadLanguageFile("[form.Alarm]", "000213")
            ListView1.Items(17).Text = INI.ReadLanguageFile("[form.Alarm]", "000214")
            ListView1.Items(18).Text = INI.ReadLanguageFile("[form.Alarm]", "000215")
            ListView1.Items(19).Text = INI.ReadLanguageFile("[form.Alarm]", "000216")
            ListView1.Items(20).Text = INI.ReadLanguageFile("[form.Alarm]", "000217")
            ListView1.Items(21).Text = INI.ReadLanguageFile("[form.Alarm]", "000341")
            ListView1.Items(22).Text = INI.ReadLanguageFile("[form.Alarm]", "000342")


            ' Users without the cancel-alarm right can view the entry but cannot confirm it.
            If meRight(eUserRights.CancelAlarm) = False Then btnOK.Enabled = False
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Adds the value column (SubItems(1)) to each detail row and picks the state icons by index
    ''' from ImageList1, as recoloured by CreateColoredItems. The entry is kept in Tag so
    ''' btnOK_Click can pass it back through FormIsClosed. Rows whose condition fails get no value
    ''' column, and printing then shows only their label.
    ''' </summary>
    Public Sub ShowInfo(ByVal Info As Alarm.AlarmFileEntry, ByVal WriteProtect As Boolean)
        Try
            Me.Tag = Info
            ListView1.Items(1).SubItems.Add(Info.Text)
            ListView1.Items(1).ToolTipText = Info.Details
            ' Row 2 is the alarm state. A running alarm uses alarm icon 0, 1 or 2 for LOW, MEDIUM
            ' or HIGH, and an ended alarm shows no icon.
            If Not Info.Ended Then
                ListView1.Items(2).SubItems.Add(INI.ReadLanguageFile("[form.Alarm]", "000143"))
                If Info.Priority = Alarm.eAlarmLevel.LOW Then
                    ListView1.Items(2).StateImageIndex = 0
                End If
                If Info.Priority = Alarm.eAlarmLevel.MEDIUM Then
                    ListView1.Items(2).StateImageIndex = 1
                End If
                If Info.Priority = Alarm.eAlarmLevel.HIGH Then
                    ListView1.Items(2).StateImageIndex = 2
                End If
            Else
                ListView1.Items(2).SubItems.Add(INI.ReadLanguageFile("[form.Alarm]", "000144"))
                ListView1.Items(2).StateImageIndex = -1
            End If
            ' Row 3 is the priority and uses the level icons 3 to 5. A priority outside the three
            ' levels gets no text and no icon.
            If Info.Priority = Alarm.eAlarmLevel.LOW Then
                ListView1.Items(3).SubItems.Add(INI.ReadLanguageFile("[form.Alarm]", "000139"))
                ListView1.Items(3).StateImageIndex = 3
            ElseIf Info.Priority = Alarm.eAlarmLevel.MEDIUM Then
                ListView1.Items(3).SubItems.Add(INI.ReadLanguageFile("[form.Alarm]", "000140"))
                ListView1.Items(3).StateImageIndex = 4
            ElseIf Info.Priority = Alarm.eAlarmLevel.HIGH Then
                ListView1.Items(3).SubItems.Add(INI.ReadLanguageFile("[form.Alarm]", "000141"))
                ListView1.Items(3).StateImageIndex = 5
            Else
                ListView1.Items(3).StateImageIndex = -1
            End If
            ' Format "g" gives the short date and short time of the current culture. Icon 6 is not
            ' touched by CreateColoredItems.
            If Info.Canceled = True Then
                ListView1.Items(4).SubItems.Add(Format(Info.CancelTime, "g"))
                ListView1.Items(4).StateImageIndex = 6
            Else
                ListView1.Items(4).SubItems.Add(INI.ReadLanguageFile("[form.Alarm]", "000145"))
                ListView1.Items(4).StateImageIndex = -1
            End If
            txtConfimText.Text = Info.CancelText
            'Alarm start
            ListView1.Items(5).SubItems.Add(Format(Info.StartTime, "g"))
            'Alarm end
            If Info.Ended Then
                ListView1.Items(6).SubItems.Add(Format(Info.EndTime, "g"))
            End If
            ' A running alarm still gets an empty end cell, so row 6 always has a value column.
            If Info.Ended = False Then
                ListView1.Items(6).SubItems.Add("")
            End If

            If Info.Duration <> Nothing Then
                ' Hours come from TotalHours, so whole days are folded in. A duration of 1 day, 2
                ' h, 3 min and 4 s gives TotalHours 26.05, Floor 26, and the text "26h03m04s".
                ListView1.Items(7).SubItems.Add(String.Format("{0}h{1:00}m{2:00}s", Math.Floor(Info.Duration.TotalHours), Info.Duration.Minutes, Info.Duration.Seconds))
            End If

            'geraeteinformationen
            If Info.DeviceID = "X" Or Info.DeviceID = "Y" Then
                ' For these two device IDs only one fixed language text is shown, and the
                ' description and address rows stay empty.
                ListView1.Items(10).SubItems.Add(INI.ReadLanguageFile("[form.Alarm]", "000120"))
            Else
                ListView1.Items(10).SubItems.Add(GetDefaultDeviceName(Info.DeviceID, Info.DeviceType)) 'sGerätebez
                ListView1.Items(11).SubItems.Add(Info.DeviceDescription)

                If Info.DeviceAddress >= 0 Then
                    ListView1.Items(12).SubItems.Add(Format(Info.DeviceAddress, "0"))
                End If
            End If
            ' A serial number is padded to eight digits, so "123" is shown as "00000123".
            ListView1.Items(13).SubItems.Add(Info.SerialNumber.PadLeft(8, "0"c))
            'sensorinformationen
            If Info.ProbeNumber >= 0 And Info.ProbeNumber < 99 Then
                If Info.ProbeNumber = 7 Then
                    ListView1.Items(16).SubItems.Add(Format(CInt(Info.Type) + 1, "0"))
                ElseIf Info.ProbeNumber = 8 Then
                    ListView1.Items(16).SubItems.Add("")
                Else
                    ListView1.Items(16).SubItems.Add(Format(Info.ProbeNumber + 1, "0"))
                End If

                ListView1.Items(17).SubItems.Add(Info.ProbeDescription)
                ListView1.Items(18).SubItems.Add(Info.ProbeSerialNumber)
                ListView1.Items(19).SubItems.Add(Info.MeasureValue)

                'alarmlimit
                If Not Single.IsNaN(Info.AlarmLimit) Then
                    ListView1.Items(20).SubItems.Add(Format(Info.AlarmLimit, "0.00"))
                End If
                'min value
                If Info.MinValue <> Single.MaxValue Then ListView1.Items(21).SubItems.Add(Format(Info.MinValue, "0.00"))
                'max value
                If Info.MaxValue <> Single.MinValue Then ListView1.Items(22).SubItems.Add(Format(Info.MaxValue, "0.00"))
            End If
            ' A read-only TextBox is shown grey by WinForms, so the white back colour keeps it
            ' looking like the editable box while input is blocked.
            If WriteProtect Then
                txtAlarmCancel.ReadOnly = True
                txtAlarmCancel.BackColor = Color.White
                btnOK.Enabled = False
            End If
            ' Focus starts on Cancel, so pressing Enter right after opening does not acknowledge
            ' the alarm.
            btnCancel.Select()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Raised only from btnOK_Click, with the entry from Tag and the acknowledge text. That text is
    ''' empty if the placeholder was never replaced. Closing by Cancel does not raise it.
    ''' </summary>
    Public Event FormIsClosed(ByVal item As Alarm.AlarmFileEntry, ByVal Lines As String)

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' Still grey means the user never typed, so the placeholder must not be reported as
            ' the acknowledge text.
            If Me.txtAlarmCancel.ForeColor = Color.Gray Then txtAlarmCancel.Text = ""

            ' Subscribers get the event before the template list is updated and before the form
            ' closes.
            RaiseEvent FormIsClosed(Me.Tag, Me.txtAlarmCancel.Text)
            If Me.txtAlarmCancel.Text > "" Then
                If Me.txtAlarmCancel.Text.Trim > "" Then
                    ' Calling GetItems with an empty filter only forces the lazy load from the
                    ' file, so the duplicate check sees the stored texts. The check is
                    ' case-sensitive, so "ok" and "OK" are both stored.
                    If _TemplateItems Is Nothing Then GetItems("")
                    If _TemplateItems.Contains(txtAlarmCancel.Text) = False Then
                        _TemplateItems.Add(txtAlarmCancel.Text)
                        Try
                            ' A write error is logged on its own, so the text stays in the
                            ' in-memory list and the form still closes.
                            IO.File.AppendAllText(_TemplateFileName, txtAlarmCancel.Text & vbNewLine)
                        Catch ex As Exception
                            Event_Logg(ex.Message, ex.StackTrace)
                        End Try
                    End If
                End If
            End If
            Me.Close()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub txtAlarmCancel_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlarmCancel.Enter
        ' Entering the box by keyboard removes the placeholder as well.
        If txtAlarmCancel.ForeColor = Color.Gray Then
            txtAlarmCancel.Text = ""
            txtAlarmCancel.ForeColor = Color.Black
        End If
    End Sub

    Private Sub txtAlarmCancel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtAlarmCancel.MouseDown
        If txtAlarmCancel.ForeColor = Color.Gray Then
            txtAlarmCancel.Text = ""
            txtAlarmCancel.ForeColor = Color.Black
        End If
    End Sub


    ''' <summary>
    ''' Wraps InString on spaces into lines shorter than LineLength characters and returns them in
    ''' OutStrings. A word is appended while the current line length plus the word length stays
    ''' below LineLength; otherwise it starts a new line. With LineLength 5, "ab cd" gives " ab" (0
    ''' + 2 &lt; 5, added after a space) and then "cd" (3 + 2 is not below 5). Because the first
    ''' line starts empty, it begins with a space, and a word longer than LineLength sits alone on
    ''' its line. An empty input gives one line " ".
    ''' </summary>
    Private Sub StringTrennen(ByVal InString As String, ByRef OutStrings() As String, ByVal LineLength As Integer)
        Try
            Dim i As Integer
            Dim Line As Integer
            Dim Words() As String
            ReDim OutStrings(0)     'nur eine leere Zeile
            OutStrings(0) = ""
            Words = InString.Split(" "c)
            For i = 0 To Words.Length - 1
                If OutStrings(Line).Length + Words(i).Length < LineLength Then
                    OutStrings(Line) &= " " & Words(i)
                Else
                    ' Growing by one element makes room for exactly the next line index.
                    ReDim Preserve OutStrings(OutStrings.Length)
                    Line += 1
                    OutStrings(Line) = Words(i)
                End If
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' btnPrint has no DialogResult, so the form stays open after printing.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            Dim Item As ListViewItem
            ' This ListView is never shown; it only holds the rows for PrintTable. The first
            ' column is the label, and the first subitem is one wrapped line of the value.
            Dim listview As New ListView
            Dim w As Integer
            Dim l As Integer
            Dim TextLines() As String
            ' Alarm                  'header
            listview.Items.Add(INI.ReadLanguageFile("[form.Alarm]", "000146") & "")
            'Leere Zeile
            listview.Items.Add("         ")
            'Alarmdetails
            For w = 1 To 7  'header nicht ausdrucken
                Item = ListView1.Items(w)
                listview.Items.Add(Item.Text) 'kopf
                If Item.SubItems.Count > 1 Then
                    StringTrennen(Item.SubItems(1).Text, TextLines, 100)
                    listview.Items(listview.Items.Count - 1).SubItems.Add(TextLines(0))
                    For l = 1 To TextLines.Length - 1
                        listview.Items.Add("         ")
                        listview.Items(listview.Items.Count - 1).SubItems.Add(TextLines(l))
                    Next
                End If
            Next
            'Leere Zeile
            listview.Items.Add("         ")
            'Gerät
            For w = 10 To 13  'Header nicht ausdrucken
                Item = ListView1.Items(w)
                listview.Items.Add(Item.Text) 'kopf
                If Item.SubItems.Count > 1 Then
                    StringTrennen(Item.SubItems(1).Text, TextLines, 100)
                    listview.Items(listview.Items.Count - 1).SubItems.Add(TextLines(0))
                    For l = 1 To TextLines.Length - 1
                        listview.Items.Add("         ")
                        listview.Items(listview.Items.Count - 1).SubItems.Add(TextLines(l))
                    Next
                End If
            Next
            'Leere Zeile
            listview.Items.Add("         ")
            'Fühler
            For w = 16 To 22  'Header nicht ausdrucken
                Item = ListView1.Items(w)
                listview.Items.Add(Item.Text)  'kopf
                If Item.SubItems.Count > 1 Then
                    StringTrennen(Item.SubItems(1).Text, TextLines, 100)
                    listview.Items(listview.Items.Count - 1).SubItems.Add(TextLines(0))
                    For l = 1 To TextLines.Length - 1
                        listview.Items.Add("         ")
                        listview.Items(listview.Items.Count - 1).SubItems.Add(TextLines(l))
                    Next
                End If
            Next


            ' quittierungstext
            'Leere Zeile
            listview.Items.Add("         ")
            ' Each line of the confirmation text is wrapped. Its first part is placed on the
            ' current last row, which is the label row for the first line and the blank row added
            ' after the previous line for the others. So the lines follow one another and one
            ' blank row remains at the end.
            listview.Items.Add(INI.ReadLanguageFile("[form.Alarm]", "000110") & "")

            For l = 0 To Me.txtConfimText.Lines.Length - 1
                StringTrennen(Me.txtConfimText.Lines(l), TextLines, 100)
                listview.Items(listview.Items.Count - 1).SubItems.Add(TextLines(0))
                For w = 1 To TextLines.Length - 1
                    listview.Items.Add("         ")
                    listview.Items(listview.Items.Count - 1).SubItems.Add(TextLines(w))
                Next
                listview.Items.Add("         ")
            Next
            listview.Items.Add("         ")
            listview.Items.Add("         ")
            listview.Items.Add("         ")

            ' Font size, tab stop and the footer from GetFooterLines are set on PrintTable before
            ' PrintData is called.
            Dim ptD As New PrintTable
            ptD.Data = listview
            ptD.Filename = INI.ReadLanguageFile("[form.Alarm]", "000146")
            ptD.FontSize = 8
            ptD.TabStop = 80
            ptD.FooterLines = Me.GetFooterLines
            ptD.PrintData(True)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Builds the seven footer lines for the printout: a blank line, a rule of 100 underscores, the
    ''' PC name, the PC description, the user ID, the program file version, and the licence ID. On
    ''' an error it logs and returns Nothing, which is then passed to FooterLines as is.
    ''' </summary>
    Private Function GetFooterLines() As String()
        Try
            Dim st(6) As String
            st(0) = ""
            st(1) = "_".PadRight(100, "_"c)
            ' local pc name
            st(2) = INI.ReadLanguageFile("[form.Programming.protocol]", "000022") & sMeName
            ' local pc discription
            st(3) = INI.ReadLanguageFile("[form.Programming.protocol]", "000023") & sMeDescript
            'userid
            st(4) = INI.ReadLanguageFile("[form.Programming.protocol]", "000025") & sUserID
            st(5) = ""
            ' version f software
            st(5) = INI.ReadLanguageFile("[form.Programming.protocol]", "000026") & " "
            st(5) &= INI.ReadLanguageFile("[form.Programming.protocol]", "000015") & FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location).FileVersion
            ' liscence id
            st(6) = INI.ReadLanguageFile("[form.Programming.protocol]", "000028") & Format(IniFile.StrLiscense.ByLiscenseID, "00") & " " & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000")
            Return st
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Loads the remembered acknowledge texts from the file on first use into the shared list, so
    ''' later instances of the form reuse the list without reading the file again. It then returns
    ''' the non-empty entries that contain filter, ignoring case. An empty filter returns all of
    ''' them, and a filter of "ok" matches "Sensor OK". If the file is missing, the list starts
    ''' empty.
    ''' </summary>
    Private Function GetItems(ByVal filter As String) As String()
        If _TemplateItems Is Nothing Then
            _TemplateItems = New List(Of String)
            If IO.File.Exists(_TemplateFileName) Then
                For Each item In IO.File.ReadAllLines(_TemplateFileName)
                    _TemplateItems.Add(item)
                Next
            End If
        End If
        Dim lstItems As New List(Of String)
        For Each item In _TemplateItems
            If item > "" Then
                If item.ToLower.Contains(filter.ToLower) Then
                    lstItems.Add(item)
                End If
            End If
        Next

        Return lstItems.ToArray
    End Function

    Private Sub txtAlarmCancel_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlarmCancel.KeyUp
        ' Right or Up moves into a visible suggestion list so an entry can be picked with the
        ' keyboard. Letters, digits, Space and Backspace refresh the list from the current text.
        If (e.KeyCode = Keys.Right Or e.KeyCode = Keys.Up) And ListBox1.Visible Then
            ListBox1.Focus()
        ElseIf CheckKey(e.KeyCode) Then
            ShowListbox(GetItems(Me.txtAlarmCancel.Text), sender)
        End If
    End Sub

    Private Sub txtAlarmCancel_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlarmCancel.LostFocus
        ' Focus moving into the list must not hide it, or the Right/Up step above would make the
        ' list disappear at once.
        If Not ListBox1.Focused Then ListBox1.Visible = False
    End Sub


    ''' <summary>
    ''' Decides which keys refresh the suggestions. Escape is handled here as well: it hides the
    ''' list, gives the form its Cancel button back and returns False, so the list is not shown
    ''' again.
    ''' </summary>
    Private Function CheckKey(ByVal code As Keys) As Boolean
        If code = Keys.Escape Then
            ListBox1.Visible = False
            Me.CancelButton = Me.btnCancel
            Return False
        End If
        If code >= Keys.A And code <= Keys.Z Then
            Return True
        End If
        If code >= Keys.D0 And code <= Keys.D9 Then
            Return True
        End If
        If code >= Keys.NumPad0 And code <= Keys.NumPad9 Then
            Return True
        End If
        If code = Keys.Space Then
            Return True
        End If
        If code = Keys.Back Then
            Return True
        End If
        Return False
    End Function

    Private Sub ShowListbox(ByVal content() As String, ByVal source As Control)
        ' An empty result hides the list, and ListBox1_VisibleChanged then restores CancelButton.
        If content Is Nothing OrElse content.Length = 0 Then
            ListBox1.Visible = False
        Else
            ' While the list is shown the form has no CancelButton, so Escape closes only the
            ' list. The button is restored once the list is hidden.
            Me.CancelButton = Nothing
            ' The source box is kept in Tag so SelectItem knows where to write the chosen text.
            ListBox1.Tag = source
            ListBox1.Items.Clear()
            ListBox1.Items.AddRange(content)
            ListBox1.Visible = True
        End If
    End Sub

    Private Sub ListBox1_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.VisibleChanged
        ' Every way of hiding the list passes through here, so Escape always works as Cancel again
        ' once the list is gone.
        If Not ListBox1.Visible Then Me.CancelButton = Me.btnCancel
    End Sub

    Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        SelectItem()
        ListBox1.Visible = False
    End Sub

    Private Sub ListBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.GotFocus
        ' Preselecting the first entry lets Enter take a text right after Right or Up moved focus
        ' here.
        If ListBox1.Items.Count > 0 Then ListBox1.SelectedIndex = 0
    End Sub

    Private Sub ListBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            SelectItem()
            ListBox1.Visible = False
        ElseIf e.KeyCode = Keys.Escape Then
            ListBox1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected entry into the TextBox stored in Tag and returns focus to it. Nothing
    ''' happens if no entry is selected, the entry is empty, or Tag is not a TextBox.
    ''' </summary>
    Private Sub SelectItem()
        If ListBox1.SelectedIndex >= 0 And ListBox1.Items.Count >= 0 Then
            Dim Item As String = ListBox1.Items(ListBox1.SelectedIndex)
            If Item > "" AndAlso TypeOf ListBox1.Tag Is TextBox Then
                Dim box As TextBox = CType(ListBox1.Tag, TextBox)
                box.Text = Item
                box.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Makes coloured copies of the two uncoloured icons by replacing pure black with the three
    ''' configured priority colours (ARGB integers). Slots 0 to 2 then hold the alarm icons for low,
    ''' medium and high, and slots 3 to 5 hold the level icons, which is the index order ShowInfo
    ''' uses. It must run before ShowInfo, which the constructor ensures.
    ''' </summary>
    Private Sub CreateColoredItems()
        Try
            Dim UncoloredLevel As Image = ImageList1.Images("Level_uncolored.ico")
            Dim UncoloredAlarm As Image = ImageList1.Images("Alarm_uncolored.ico")

            Dim purpleLevel As Bitmap = ReplaceColor(Color.Black, Color.FromArgb(INI.AlarmSettings.LowPriorityColor), UncoloredLevel)
            Dim orangeLevel As Bitmap = ReplaceColor(Color.Black, Color.FromArgb(INI.AlarmSettings.MidPriorityColor), UncoloredLevel)
            Dim redLevel As Bitmap = ReplaceColor(Color.Black, Color.FromArgb(INI.AlarmSettings.HighPriorityColor), UncoloredLevel)

            Dim purpleAlarm As Bitmap = ReplaceColor(Color.Black, Color.FromArgb(INI.AlarmSettings.LowPriorityColor), UncoloredAlarm)
            Dim orangeAlarm As Bitmap = ReplaceColor(Color.Black, Color.FromArgb(INI.AlarmSettings.MidPriorityColor), UncoloredAlarm)
            Dim redAlarm As Bitmap = ReplaceColor(Color.Black, Color.FromArgb(INI.AlarmSettings.HighPriorityColor), UncoloredAlarm)

            ImageList1.Images(0) = purpleAlarm
            ImageList1.Images(1) = orangeAlarm
            ImageList1.Images(2) = redAlarm

            ImageList1.Images(3) = purpleLevel
            ImageList1.Images(4) = orangeLevel
            ImageList1.Images(5) = redLevel
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Works on a clone so the source image in ImageList1 keeps its black pixels. Each pixel is
    ''' compared by exact ARGB value, so near-black or partly transparent black pixels keep their
    ''' colour.
    ''' </summary>
    Private Function ReplaceColor(ByVal toReplace As Color, ByVal newColor As Color, ByVal img As Image) As Image
        Dim resImage As Bitmap = img.Clone
        Dim w As Integer, h As Integer
        For w = 0 To resImage.Width - 1
            For h = 0 To resImage.Height - 1
                If resImage.GetPixel(w, h).ToArgb = toReplace.ToArgb Then resImage.SetPixel(w, h, newColor)
            Next
        Next
        Return resImage
    End Function
End Class
