''' <summary>
''' Runs a dialog that collects RS485 search settings: which master device to search through and
''' whether to scan all addresses, one address or a range. On load, control captions are translated,
''' then the address-mode list and the master list are bound, each with a handler that is run once
''' by hand to set the initial state. Picking "All masters" forces the address mode to "All" and
''' locks it. Search copies the selections into UserSearchOptions, sets DialogResult to OK and
''' closes, so the caller reads UserSearchOptions only after an OK result.
''' </summary>
Public Class frmRS485Search
    Public Class MasterSelect
        Public Property Value As Integer
        Public Property Display As String
        Public Sub New(ByVal value As Integer, ByVal display As String)
            Me.Value = value
            Me.Display = display
        End Sub
    End Class
    Public Class AddressModeSelect
        Public Property Value As AddressMode
        Public Property Display As String
        Public Sub New(ByVal value As AddressMode, ByVal display As String)
            Me.Value = value
            Me.Display = display
        End Sub
    End Class
    ''' <summary>
    ''' Start and stop are always copied from the spinners, so readers should use them according to
    ''' AddressMode: neither for AllAddresses, StartAddr only for Specific, and both for Range.
    ''' </summary>
    Public Class SearchOptions
        Public Property MasterDevice As Integer
        Public Property AddressMode As frmRS485Search.AddressMode
        Public Property StartAddr As Integer
        Public Property StopAddr As Integer
    End Class
    Public Enum AddressMode
        AllAddresses = 0
        Specific = 1
        Range = 2
    End Enum
    ''' <summary>
    ''' Stays Nothing until Search is clicked, and a fresh instance is created on each click.
    ''' </summary>
    Public Property UserSearchOptions As SearchOptions

    ''' <summary>
    ''' The address list must be bound before the master list, because the master handler sets
    ''' cbAddrMode.SelectedIndex.
    ''' </summary>
    Private Sub frmRS485Search_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitLanguage(Me)
        InitAddressComboBox()
        InitMasterComboBox()
    End Sub
    Private Sub InitMasterComboBox()
        Dim list As New List(Of MasterSelect)

        ' The value -1 marks "All masters" and is what cbMaster_SelectedValueChanged tests for.
        list.Add(New MasterSelect(-1, LNG(10, "All masters")))
        ' Index 0 of StrUnit is never offered, and only units passing DeviceCanBeRS485Master are
        ' listed.
        For i As Integer = 1 To UBound(IniFile.StrUnit)
            If DeviceCanBeRS485Master(i) Then
                list.Add(New MasterSelect(i, String.Format("{0} [{1}]", IniFile.StrUnit(i).sUnitsName, IniFile.StrUnit(i).sUnitSerialNumber)))
            End If
        Next

        cbMaster.DataBindings.Clear()
        cbMaster.DataSource = list
        cbMaster.ValueMember = "Value"
        cbMaster.DisplayMember = "Display"
        ' The handler is attached after the data source is bound, so it does not run during
        ' binding, and the direct call below syncs the controls once.
        AddHandler cbMaster.SelectedValueChanged, AddressOf cbMaster_SelectedValueChanged

        cbMaster_SelectedValueChanged(cbMaster, Nothing)
    End Sub
    Private Sub InitAddressComboBox()
        Dim list As New List(Of AddressModeSelect)

        list.Add(New AddressModeSelect(AddressMode.AllAddresses, LNG(20, "All")))
        list.Add(New AddressModeSelect(AddressMode.Specific, LNG(21, "Address")))
        list.Add(New AddressModeSelect(AddressMode.Range, LNG(22, "Range")))
        cbAddrMode.DataSource = list
        cbAddrMode.DataBindings.Clear()
        cbAddrMode.DataSource = list
        cbAddrMode.ValueMember = "Value"
        cbAddrMode.DisplayMember = "Display"
        AddHandler cbAddrMode.SelectedValueChanged, AddressOf cbAddrMode_SelectedValueChanged

        ' Hides or shows the start and stop inputs for the default "All" entry.
        cbAddrMode_SelectedValueChanged(cbAddrMode, Nothing)

    End Sub
    Private Sub cbAddrMode_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Skips the update while SelectedValue is Nothing or not an AddressMode.
        If TypeOf cbAddrMode.SelectedValue Is AddressMode Then
            Select Case CType(cbAddrMode.SelectedValue, AddressMode)
                Case AddressMode.AllAddresses
                    lblStartTitle.Visible = False
                    lblStopTitle.Visible = False
                    numStart.Visible = False
                    numStop.Visible = False

                Case AddressMode.Specific
                    lblStartTitle.Text = LNG(21, "Address")
                    lblStartTitle.Visible = True
                    lblStopTitle.Visible = False
                    numStart.Visible = True
                    numStop.Visible = False


                Case AddressMode.Range
                    lblStartTitle.Text = LNG(4, "Start")
                    lblStartTitle.Visible = True
                    lblStopTitle.Visible = True
                    numStart.Visible = True
                    numStop.Visible = True
            End Select

        End If
    End Sub
    Private Sub cbMaster_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf cbMaster.SelectedValue Is Integer Then
            If CType(cbMaster.SelectedValue, Integer) <> -1 Then
                cbAddrMode.Enabled = True
            Else
                ' Resets the mode to AllAddresses (index 0) before disabling, so a disabled box
                ' cannot keep Specific or Range.
                If cbAddrMode.SelectedIndex <> 0 Then
                    cbAddrMode.SelectedIndex = 0
                End If
                cbAddrMode.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' SelectedValue is converted implicitly: the master is an Integer (-1 means all masters) and
    ''' the mode is an AddressMode.
    ''' </summary>
    Private Sub btSearch_Click(sender As System.Object, e As System.EventArgs) Handles btSearch.Click
        UserSearchOptions = New SearchOptions()
        UserSearchOptions.MasterDevice = cbMaster.SelectedValue
        UserSearchOptions.AddressMode = cbAddrMode.SelectedValue
        UserSearchOptions.StartAddr = numStart.Value
        UserSearchOptions.StopAddr = numStop.Value
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' A unit qualifies only if it has its own interface address, has no master interface address
    ''' and is available. Its ID and type must then match a rule. For example, ID "E" with type 45
    ''' qualifies through the 40–59 range, and "H" with type 54 qualifies. "C" with type 25 does
    ''' not, since its range is 10–20.
    ''' </summary>
    Public Shared Function DeviceCanBeRS485Master(ByVal iniIdx As Integer) As Boolean
        Dim ut As DeviceSettings = IniFile.StrUnit(iniIdx)
        If ut.sUnitInterfaceAdr <> "" AndAlso ut.sMasterInterfaceAdr = "" AndAlso ut.bAvailable Then
            Dim UnitID As String = ut.sUnitID
            Dim UnitType As Integer = 0
            ' A type that fails to parse stays 0, which matches none of the numeric cases.
            Integer.TryParse(ut.sUnitType, UnitType)
            If (UnitID = "K" Or UnitID = "L") Then
                Return True
            ElseIf UnitID = "H" Then
                If UnitType = 53 Then Return True
                If UnitType = 54 Then Return True
                If UnitType = 55 Then Return True
                If UnitType = 83 Then Return True
            ElseIf UnitID = "E" AndAlso UnitType >= 40 AndAlso UnitType <= 59 Then
                Return True
            ElseIf UnitID = "E" AndAlso UnitType = 60 Then
                Return True
            ElseIf UnitID = "C" AndAlso UnitType >= 10 AndAlso UnitType <= 20 Then
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Walks the control tree and replaces the text of any control whose Tag holds a number greater
    ''' than 0. Menu strips and tree views are handed to InitMenu and InitTreeNode, because their
    ''' items are not in Controls.
    ''' </summary>
    Private Sub InitLanguage(ByVal Contr As Control)
        Try
            If Val(Contr.Tag) > 0 Then
                Dim S As String = LNG(Val(Contr.Tag), Contr.Text)
                ' LNG never returns empty text, so the text is replaced for every tagged control,
                ' and an untranslated one shows its default wrapped in exclamation marks.
                If S > "" Then Contr.Text = S
            End If
            If Contr.Controls.Count > 0 Then
                For Each cont As Control In Contr.Controls
                    InitLanguage(cont)
                Next
            End If
            If Contr.GetType Is GetType(MenuStrip) Then
                Dim MS As MenuStrip = CType(Contr, MenuStrip)
                For Each M As ToolStripMenuItem In MS.Items
                    InitMenu(M)
                Next
            End If
            If Contr.GetType Is GetType(TreeView) Then
                Dim TV As TreeView = CType(Contr, TreeView)
                For Each N As TreeNode In TV.Nodes
                    InitTreeNode(N)
                Next
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Translates a node by its Tag, then recurses through its children.
    ''' </summary>
    Private Sub InitTreeNode(ByVal Node As TreeNode)
        Try
            If Val(Node.Tag) > 0 Then
                Dim S As String = LNG(Val(Node.Tag), Node.Text)
                If S > "" Then Node.Text = S
            End If
            For Each N As TreeNode In Node.Nodes
                InitTreeNode(N)
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Try
            If Val(Menu.Tag) > 0 Then
                Dim S As String = LNG(Val(Menu.Tag), Menu.Text)
                If S > "" Then Menu.Text = S
            End If
            For Each Item As ToolStripItem In Menu.DropDownItems
                ' Only ToolStripMenuItem entries recurse, so separators and other item types are
                ' skipped.
                If Item.GetType Is GetType(ToolStripMenuItem) Then
                    InitMenu(CType(Item, ToolStripMenuItem))
                End If
            Next

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Looks up a translation in the "[form.RS485Search]" section, keyed by the index padded to six
    ''' digits. For example, 21 becomes "000021".
    ''' </summary>
    Private Function LNG(ByVal index As Integer, ByVal defString As String) As String
        Try
            If index >= 0 Then
                Dim s As String = Var.INI.ReadLanguageFile("[form.RS485Search]", String.Format("{0:000000}", index)).Trim
                If s = "" Then
                    ' A missing entry returns the default text wrapped as "!Address!", so
                    ' untranslated text stands out.
                    Return String.Format("!{0}!", defString)
                Else
                    Return s
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex)
        End Try
        ' Reached for a negative index or when the lookup throws.
        Return "???"
    End Function
End Class
