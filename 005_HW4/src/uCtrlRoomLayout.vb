''' <summary>
''' Shows a group's room layout: a background image with movable labels for each device probe and
''' free text labels drawn over it. InitRoomLayout has to run first. It loads the group's image or a
''' default, throws away earlier labels, and builds data labels in sorted device order, then the
''' group's text labels. Positions are stored as relative values, with X offset by 2000 and both
''' axes scaled to 100000, so PlaceLabel and the Resize handler can map them to pixels at any size
''' while MoveLabel turns dragged pixel positions back into relative ones. UpdateValues later
''' refreshes label text from measurements, and ReadOnlyMode is passed down to every label and to
''' the menu.
''' </summary>
Public Class uCtrlRoomLayout

#Region "Constructor"

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu
        Me.SetStyle(ControlStyles.UserPaint, True)
        ' The three styles make the control paint itself double-buffered, which avoids flicker
        ' while labels are dragged and redrawn.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)

        ' The lists are created here so that ReadOnlyMode, UpdateValues and Resize can loop over
        ' them even before InitRoomLayout has run.
        m_DataLabels = New List(Of uctrlRoomLayoutLabel)
        m_TextLabels = New List(Of uCtrlRoomLayoutTextLabel)

        HintergrundbildEntfernenToolStripMenuItem.Text = LNG("$015Hintergrundbild entfernen")
        HintergrundbildLadenToolStripMenuItem.Text = LNG("$012Hintergrundbild")
        TextlabelHinzufügenToolStripMenuItem.Text = LNG("$013Textfeld")
        Label1.Text = LNG("$070Help1")
        Label2.Text = LNG("$071Help2")
        Label3.Text = LNG("$072Help3")
    End Sub

#End Region

#Region "Properties"

    Public ReadOnly Property GroupName As String
        Get
            Return m_GroupName
        End Get
    End Property
    Public ReadOnly Property GroupID As Integer
        Get
            Return m_GroupID
        End Get
    End Property

    Public Property ReadOnlyMode As Boolean
        Get
            Return m_ReadOnlyMode
        End Get
        Set(value As Boolean)
            ' Setting the same value again returns early, so the labels and menu items are not
            ' updated a second time.
            If value = m_ReadOnlyMode Then
                Exit Property
            End If
            m_ReadOnlyMode = value
            InitReadOnlyMode(value)
        End Set
    End Property
    Public Property ImageFileName As String
        Get
            Return m_ImageFileName
        End Get
        Set(ByVal value As String)
            ' A new image is loaded only if the name changed and the file exists; the help labels
            ' are hidden once a real image is shown. The name is stored in every case, so clearing
            ' it to Nothing or "" loads nothing here.
            If (value <> m_ImageFileName) AndAlso System.IO.File.Exists(value) Then
                Me.Label1.Visible = False
                Me.Label2.Visible = False
                Me.Label3.Visible = False
                LoadBackgroundImage(value)
            End If
            m_ImageFileName = value
        End Set
    End Property
    Public Property DataLabels As List(Of uctrlRoomLayoutLabel)
        Get
            Return m_DataLabels
        End Get
        Set(ByVal value As List(Of uctrlRoomLayoutLabel))
            m_DataLabels = value
        End Set
    End Property
    Public Property TextLabels As List(Of uCtrlRoomLayoutTextLabel)
        Get
            Return m_TextLabels
        End Get
        Set(ByVal value As List(Of uCtrlRoomLayoutTextLabel))
            m_TextLabels = value
        End Set
    End Property

#End Region

#Region "Events"

    Public Event DialogRequest(ByVal sender As Object, ByVal e As DialogRequestEventArgs)

#End Region

#Region "Methods"

    Friend Sub InitRoomLayout(ByVal group As IniFile.StrNetzGroupHW4, ByVal devices() As DeviceSettings, ByVal measurement() As Var.StrUnitDB)
        Try
            m_GroupName = group.sNetzName
            m_GroupID = group.iNetzGroup
            ' The image is set before the labels are built because AddDataLabels converts older
            ' pixel positions using BackgroundImage.Width and Height.
            Me.ImageFileName = group.ImageFileName

            ' In VB an empty name and Nothing both compare equal to "", so a group without an
            ' image gets the default picture and the help labels.
            If ImageFileName = "" Then
                SetDefaultImage()
            End If

            'Remove all labels
            For cntr = Controls.Count - 1 To 0 Step -1
                ' The loop runs backwards because disposing a WinForms control removes it from
                ' Controls, which shifts the later indices.
                If TypeOf (Controls.Item(cntr)) Is uctrlRoomLayoutLabel Then
                    Controls.Item(cntr).Dispose()
                ElseIf TypeOf (Controls.Item(cntr)) Is uCtrlRoomLayoutTextLabel Then
                    Controls.Item(cntr).Dispose()
                End If
            Next
            m_DataLabels.Clear()
            m_TextLabels.Clear()

            'Sort Device Indexes
            Dim indexList As New List(Of Integer)
            UCtrlNet.GetTreeSortedDevices(group.iNetzGroup, indexList)
            ' The devices come in tree order from UCtrlNet and are then reordered by SortByLabels,
            ' so devices that already have layout entries for this group are added first.
            indexList.Sort(Function(i1 As Integer, i2 As Integer) SortByLabels(i1, i2, devices))

            For Each device As Integer In indexList
                AddDataLabels(devices(device))
                ' Each new label starts at "---" and is filled at once from the current
                ' measurement, using the same list index as devices.
                UpdateValues(measurement(device).MyData, devices(device).bAvailable)
            Next
            If Not group.TextLabels Is Nothing Then
                For indx = 0 To group.TextLabels.Length - 1
                    AddTextLabel(group.TextLabels(indx))
                Next
            End If
        Catch ex As Exception
            ' Any failure is only logged, so a partly built layout can remain on screen.
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' A device counts as labelled if any of its probes has a layout item for m_GroupID. Labelled
    ''' devices sort before unlabelled ones (-1 or 1), two labelled devices compare as equal, and
    ''' two unlabelled devices are ordered by their index.
    ''' </summary>
    Private Function SortByLabels(ByVal idx1 As Integer, ByVal idx2 As Integer, ByVal devices() As DeviceSettings) As Integer
        If (idx1 = idx2) Then Return 0
        Dim haslabel1 As Boolean = False
        Dim haslabel2 As Boolean = False
        For index = 0 To devices(idx1).DeviceMaxProbeCount - 1
            If Not devices(idx1).GetLayoutItemFor(index, m_GroupID) Is Nothing Then
                haslabel1 = True
                Exit For
            End If
        Next
        For index = 0 To devices(idx2).DeviceMaxProbeCount - 1
            If Not devices(idx2).GetLayoutItemFor(index, m_GroupID) Is Nothing Then
                haslabel2 = True
                Exit For
            End If
        Next

        If haslabel1 AndAlso haslabel2 Then 'Both have Labels -> ExplorerOrder
            Return 0
        ElseIf haslabel1 Then
            Return -1
        ElseIf haslabel2 Then
            Return 1
        Else
            Return Comparer(Of Integer).Default.Compare(idx1, idx2)
        End If
    End Function
    Private Sub AddDataLabels(device As DeviceSettings)
        Try
            ' One label is made for every probe index, including hidden probes; their visibility
            ' comes from ProbeVisible.
            For probe_idx = 0 To device.DeviceMaxProbeCount - 1
                Dim settings As RoomLayoutLabel = device.GetLayoutItemFor(probe_idx, m_GroupID)
                If settings Is Nothing Then
                    settings = New RoomLayoutLabel(probe_idx, Me.m_GroupID)
                    ' A missing layout entry is created and added to the device's LayoutLabels, so
                    ' later runs and GetLayoutItemFor find it.
                    device.LayoutLabels.Add(settings)
                End If
                Dim ctrl As uctrlRoomLayoutLabel = New uctrlRoomLayoutLabel(settings)
                m_DataLabels.Add(ctrl)

                Controls.Add(ctrl)
                ctrl.BringToFront()
                ' The context menu flags come from the device: probe or A2000 adjust type, a
                ' non-empty logging type, a non-empty explorer type, and any adjust type other
                ' than A3000.
                ctrl.InitContextMenu(device.DeviceIsProbe Or device.DeviceAdjustType = "A2000", _
                                     (device.DeviceLoggingType > ""), _
                                     (device.DeviceExplorerType > ""), _
                                     Not device.DeviceAdjustType = "A3000")
                ctrl.DeviceSerial = device.sUnitSerialNumber
                ctrl.Visible = device.ProbeVisible(probe_idx)
                ctrl.Settings.Visible = device.ProbeVisible(probe_idx)
                ctrl.Content.Humi = "---"
                ctrl.Content.Temp = "---"
                ctrl.Content.Calc = "---"
                ctrl.Content.SerialNumber = device.sUnitSerialNumber
                ctrl.Content.Description = device.sUnitsName
                ctrl.ReadOnlyMode = m_ReadOnlyMode

                'convert values to new range
                If ctrl.Settings.X < 2000 And ctrl.Settings.X >= 0 Then
                    Dim x! = ctrl.Settings.X / Me.BackgroundImage.Width
                    Dim y! = ctrl.Settings.Y / Me.BackgroundImage.Height
                    x = Math.Min(1, Math.Max(0, x))
                    y = Math.Min(1, Math.Max(0, y))
                    ctrl.Settings.X = 2000 + (x * 100000)
                    ctrl.Settings.Y = (y * 100000)
                Else
                    ctrl.Settings.X = Math.Min(ctrl.Settings.X, 100000)
                    ctrl.Settings.Y = Math.Min(ctrl.Settings.Y, 98000)
                End If

                ' PlaceLabel first maps the stored values to pixels, and CheckPosition then moves
                ' a visible label still at X = -1 to a free grid cell.
                PlaceLabel(ctrl)
                CheckPosition(ctrl)

                AddHandler ctrl.LabelDialogRequest, AddressOf LabelDialogRequest
                AddHandler ctrl.MouseDown, AddressOf MoveLabel
            Next
            ' The handler is removed before it is added, so calling InitRoomLayout again for the
            ' same device does not subscribe it twice.
            RemoveHandler device.ProbeVisibleChanged, AddressOf ProbeVisibleChanged
            AddHandler device.ProbeVisibleChanged, AddressOf ProbeVisibleChanged

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub AddTextLabel(ByVal configString As String)
        Dim ctrl As New uCtrlRoomLayoutTextLabel(Me)
        ' An empty configuration string, as passed by the context menu, creates a label with
        ' default text; otherwise the label restores itself from the string.
        If configString = "" Then
            ctrl.Text = LNG("$020New Textlabel")
        Else
            ctrl.ConfigString = configString
        End If
        ctrl.ReadOnlyMode = m_ReadOnlyMode

        m_TextLabels.Add(ctrl)
        Controls.Add(ctrl)
        ctrl.BringToFront()
        AddHandler ctrl.MouseDown, AddressOf MoveLabel
        AddHandler ctrl.DeleteRequest, AddressOf DeleteTextLabel
    End Sub
    ''' <summary>
    ''' Labels are matched to the measurement by serial number, and only visible labels are updated.
    ''' A probe index outside the Probe array, or a missing array, leaves the label unchanged.
    ''' </summary>
    Public Sub UpdateValues(ByVal device As Command.tsMeasurement, ByVal DeviceAvailable As Boolean)
        Try
            Dim probe_idx As Integer
            For Each label As uctrlRoomLayoutLabel In m_DataLabels
                If label.Settings.Visible AndAlso label.DeviceSerial = device.SerialNumber Then
                    probe_idx = label.Settings.ProbeIndex
                    If Not device.Probe Is Nothing AndAlso device.Probe.Length > label.Settings.ProbeIndex Then
                        If DeviceAvailable Then
                            UpdateDataLabel(label, device.Probe(probe_idx))
                        Else
                            'Set all available values to "---"
                            label.Content.Humi = "---"
                            label.Content.Temp = "---"
                            label.Content.Calc = "---"
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Value1 fills the humidity field and Value2 the temperature field, each with its own unit and
    ''' alert status.
    ''' </summary>
    Private Sub UpdateDataLabel(ByVal label As uctrlRoomLayoutLabel, ByVal probe As Command.tsProbeMeasurementValues)
        label.Content.Description = probe.Description
        label.Content.SerialNumber = probe.SerialNumber
        label.Content.Humi = SingleToString(probe.Value1, probe.Value1Unit)
        label.Content.Temp = SingleToString(probe.Value2, probe.Value2Unit)
        label.Content.Calc = SingleToString(probe.CalcValue, probe.CalcUnit)
        label.Content.HumiAlarm = probe.Value1Status.AlertStatus
        label.Content.TempAlarm = probe.Value2Status.AlertStatus
        label.Content.CalcAlarm = probe.CalcStatus.AlertStatus
    End Sub
    Private Sub InitReadOnlyMode(ByVal isReadOnly As Boolean)
        Try
            HintergrundbildLadenToolStripMenuItem.Enabled = Not isReadOnly
            TextlabelHinzufügenToolStripMenuItem.Enabled = Not isReadOnly
            For Each dataLabel As uctrlRoomLayoutLabel In m_DataLabels
                dataLabel.ReadOnlyMode = isReadOnly
            Next
            For Each textLabel As uCtrlRoomLayoutTextLabel In m_TextLabels
                textLabel.ReadOnlyMode = isReadOnly
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' NaN is shown as "---". The unit "aw" (any case) gets three decimals and every other unit
    ''' two, using the current culture, so 0.5 with "aw" gives 0.500aw and 21.456 with "°C" gives
    ''' 21.46°C.
    ''' </summary>
    Private Function SingleToString(ByVal value As Single, ByVal unit As String) As String
        If Single.IsNaN(value) Then
            Return "---"
        ElseIf (unit > "") AndAlso (unit.ToLowerInvariant = "aw") Then
            Return Format(value, "0.000") & unit
        Else
            Return Format(value, "0.00") & unit
        End If
    End Function
    Private Sub CheckPosition(ByVal label As uctrlRoomLayoutLabel)
        ' The search starts at X = 12000 and Y = 10000. In stored values that is 10 % across and
        ' 10 % down, because X carries the 2000 offset.
        Dim startX As Integer = 12000
        Dim startY As Integer = 10000
        Dim p2 As uctrlRoomLayoutLabel
        Dim p1wouldoveralap As Boolean
        Dim wrapped As Boolean = False
        Try
            ' Searches a grid from (12000, 10000) in steps of 10000. It moves along X up to 92000,
            ' then to the next row, and wraps back once to Y = 5000 after 90000. Only an exact
            ' match of coordinates counts as taken. With every cell taken the label keeps X = -1.
            If label.Settings.Visible And label.Settings.X = -1 Then
                Do
                    p1wouldoveralap = False
                    For Each p2 In m_DataLabels
                        If (p2.Settings.X = startX) And (p2.Settings.Y = startY) Then
                            p1wouldoveralap = True
                            Exit For
                        End If
                    Next
                    If p1wouldoveralap Then
                        startX += 10000
                        If startX > 92000 Then
                            startY += 10000
                            If startY > 90000 Then
                                If wrapped Then Exit Do
                                wrapped = True
                                startY = 5000
                            End If
                            startX = 12000
                        End If
                    Else
                        ' Once a free cell is found the flag stays False, so the Do loop ends
                        ' after this placement.
                        label.Settings.X = startX
                        label.Settings.Y = startY
                        PlaceLabel(label)
                    End If
                Loop While p1wouldoveralap
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub ProbeVisibleChanged(ByVal sender As Object, ByVal e As ProbeVisibleEventArgs)
        Try
            ' The sender is the DeviceSettings whose ProbeVisibleChanged event this handler was
            ' attached to in AddDataLabels.
            Dim dev As DeviceSettings = sender
            For Each probe As uctrlRoomLayoutLabel In m_DataLabels
                If probe.DeviceSerial = dev.sUnitSerialNumber And probe.Settings.ProbeIndex = e.Probe Then
                    ' Both the stored setting and the control are updated. CheckPosition then
                    ' places a label that becomes visible while still at X = -1.
                    probe.Settings.Visible = e.Visible
                    probe.Visible = e.Visible
                    CheckPosition(probe)
                End If
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub LabelDialogRequest(ByVal sender As Object, ByVal e As DialogRequestEventArgs)
        ' Label dialog requests are forwarded to whoever handles this control's DialogRequest
        ' event.
        RaiseEvent DialogRequest(sender, e)
    End Sub
    Private Sub HintergrundbildLadenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HintergrundbildLadenToolStripMenuItem.Click
        Dim dlg As New OpenFileDialog
        ' The filter offers only BMP and JPG files.
        dlg.Filter = LNG("$021Bitmap Bild") & " |*.BMP|" & LNG("$022JPG Bild") & " |*.JPG"
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            If System.IO.File.Exists(dlg.FileName) Then
                Me.ImageFileName = dlg.FileName
            End If
        End If
    End Sub
    Private Sub TextlabelHinzufügenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextlabelHinzufügenToolStripMenuItem.Click
        AddTextLabel("")
    End Sub
    Private Sub MoveLabel(sender As Object, e As System.Windows.Forms.MouseEventArgs)

        ' MousePosition is in screen coordinates. The offset keeps the same point of the label
        ' under the cursor while it follows the mouse.
        m_XOffset = MousePosition.X - sender.Left
        m_YOffset = MousePosition.Y - sender.Top
        ' While the left button is held, the position is polled every 50 ms. Each move is clamped
        ' so the label stays inside the control, and DoEvents lets it repaint during the drag.
        While (MouseButtons = Windows.Forms.MouseButtons.Left)
            sender.Left = Math.Max(0, MousePosition.X - m_XOffset)
            sender.left = Math.Min(sender.left, Me.Width - sender.width)
            sender.Top = Math.Max(0, MousePosition.Y - m_YOffset)
            sender.top = Math.Min(sender.top, Me.Height - sender.Height)
            Application.DoEvents()
            System.Threading.Thread.Sleep(50)
        End While
        If TypeOf (sender) Is uctrlRoomLayoutLabel Then
            Dim label As uctrlRoomLayoutLabel = sender
            ' The new position is saved only for a label that is not fixed, when not in read-only
            ' mode and when the left button started the drag. For example, Left = 400 on an 800 px
            ' wide control gives 0.5, stored as X = 52000.
            If Not label.Settings.Fixed And Not m_ReadOnlyMode And e.Button = Windows.Forms.MouseButtons.Left Then
                Dim x! = label.Left / Me.Width
                Dim y! = label.Top / Me.Height
                label.Settings.X = 2000 + (x * 100000)
                label.Settings.Y = (y * 100000)
            End If
        ElseIf TypeOf (sender) Is uCtrlRoomLayoutTextLabel Then
            Dim tlabel As uCtrlRoomLayoutTextLabel = sender
            ' Text label positions use the same relative scale and are saved after every drag.
            tlabel.RelXPos = 2000 + (CDbl(tlabel.Left) / Me.Width * 100000)
            tlabel.RelYPos = (CDbl(tlabel.Top) / Me.Height * 100000)
        End If
    End Sub
    Private Sub PlaceLabel(ByVal label As uctrlRoomLayoutLabel)
        ' This is the inverse of the stored scale: X = 52000 on an 800 px wide control gives
        ' (50000 / 100000) * 800 = 400 px.
        label.Left = (label.Settings.X - 2000) / 100000 * Me.Width
        label.Top = label.Settings.Y / 100000 * Me.Height
    End Sub
    Private Sub DeleteTextLabel(sender As Object, e As System.EventArgs)
        Dim ctrl As uCtrlRoomLayoutTextLabel = sender
        ' The label is removed from both the list and the control, so later resizes and read-only
        ' changes no longer reach it.
        m_TextLabels.Remove(ctrl)
        Controls.Remove(ctrl)
    End Sub
    Friend Shared Function LNG(ByVal TextConst As String) As String
        Try
            Dim ret As String
            Dim CompIndex As Integer
            ' Characters two to four of the text are read as a number and used as a six-digit key
            ' in the [uctrlRoomLayout] section of the language file.
            CompIndex = Val(TextConst.Substring(1, 3))
            If CompIndex > 0 Then
                ret = Var.INI.ReadLanguageFile("[uctrlRoomLayout]", Format(CompIndex, "000000"))
            End If
            ' With key 0, ret is still Nothing, which also equals "" here. The fallback drops the
            ' prefix character and the key, giving "Hintergrundbild entfernen". A text shorter than
            ' four characters ends in the Catch and returns "???".
            If ret = "" Then
                ret = TextConst.Remove(0, 4)
            End If
            Return ret
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            Return "???"
        End Try
    End Function
    Private Sub uCtrlRoomLayout_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        'Recalculate Labelpositions
        If Not Me.BackgroundImage Is Nothing Then
            Dim label As uctrlRoomLayoutLabel
            For Each label In Me.DataLabels
                PlaceLabel(label)
            Next
            For Each tlabel In Me.TextLabels
                tlabel.UpdatePosition()
            Next
        End If
    End Sub
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' Removing the background is offered only when a file name is set.
        HintergrundbildEntfernenToolStripMenuItem.Enabled = (Not String.IsNullOrEmpty(ImageFileName))
    End Sub
    Private Sub HintergrundbildEntfernenToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles HintergrundbildEntfernenToolStripMenuItem.Click
        ' Setting Nothing loads no file in the ImageFileName setter; the default image and the
        ' help labels are then shown.
        ImageFileName = Nothing
        SetDefaultImage()
    End Sub
    Private Sub SetDefaultImage()
        ' If the default picture is missing, the previous image stays in place and only the help
        ' labels are shown again.
        Dim fn As String = Application.StartupPath & "/picture/_Wlogo1.bmp"
        If System.IO.File.Exists(fn) Then LoadBackgroundImage(fn)
        Label1.Visible = True
        Label2.Visible = True
        Label3.Visible = True
        Return
    End Sub
    Private Sub LoadBackgroundImage(ByVal fileName As String)
        Dim oldImage As Image = Me.BackgroundImage
        ' The image is copied into a new Bitmap and the loaded one is disposed, so the file is not
        ' kept locked by Image.FromFile.
        Using loaded As Image = Image.FromFile(fileName)
            Me.BackgroundImage = New Bitmap(loaded)
        End Using
        ' The old image is disposed only after the new one has been assigned, so the control
        ' always has an image to paint.
        If Not oldImage Is Nothing Then oldImage.Dispose()
    End Sub
#End Region


#Region "private members"

    ''' <summary>
    ''' These hold the distance between the cursor and the top-left corner of the label being
    ''' dragged in MoveLabel.
    ''' </summary>
    Private m_XOffset As Integer
    Private m_YOffset As Integer

    Private m_GroupName As String
    Private m_GroupID As Integer

    Private m_ReadOnlyMode As Boolean
    Private m_ImageFileName As String

    Private m_DataLabels As List(Of uctrlRoomLayoutLabel)
    Private m_TextLabels As List(Of uCtrlRoomLayoutTextLabel)

#End Region

End Class
