' Shows live readings for one group of units and its subgroups in a list view, with a chart of the
' selected cells and further tabs that receive the same group settings. MakeNewNet saves the
' previous layout, then builds the columns from StrNetzFild and one row per visible unit channel,
' recording each row in NetCnf, where list row r maps to NetCnf(r + 1) and element 0 is a
' placeholder. pikData then rewrites the cells from StrMyUnitDB, choosing each column's content by
' matching its header text to language entries. Selection changes flow through pikGraphData into a
' ChartSelection for multiChart, and SaveLastSetting writes widths, positions and selection back
' into StrNetzFild and StrNetz.
Imports HW4.IniFile

Public Class UCtrlNet

  ''' <summary>
  ''' Replaced by a new instance on every rebuild in MakeNewNet; because the field is WithEvents,
  ''' the Handles clauses of SelectLSOnlineData and IconSelected follow each new instance.
  ''' </summary>
  Friend WithEvents LsVOnlineData As RoListView

  Private Structure MyNetBD
    Dim meNetName As String
    Dim tsSelectedInfo() As RoListView.tsSelectedInfo
  End Structure

  Private Structure tsSelectedInfo
    Dim Row As Integer
    Dim Column As Integer
    Dim OriginalBackColor As Color
    Dim OriginalForeColor As Color
  End Structure

  ''' <summary>
  ''' Exists only while online monitoring and the chart option are on. set_uCtrlNet or MakeNewNet
  ''' create it inside PnlChart, and MakeNewNet disposes it and sets it to Nothing when monitoring
  ''' is off, so most chart methods here test it for Nothing first.
  ''' </summary>
  Dim multiChart As MultiChartControl

  ''' <summary>
  ''' One entry per list row, shifted by one: ReDim NetCnf(0) leaves a placeholder at index 0, and
  ''' row r is described by NetCnf(r + 1). imeIndex indexes StrUnit and StrMyUnitDB, and iunitProbNr
  ''' is the 1-based channel from 1 to 15, where channels 10 to 15 are the relays.
  ''' </summary>
  Dim NetCnf() As StrNetCnf
  ''' <summary>
  ''' Cells currently selected in the list view, refilled from RoListView.GetSelectedArray on each
  ''' selection change and after a stored selection is restored; pikGraphData turns them into chart
  ''' series and SaveSelectedListViewItems into the stored selection string.
  ''' </summary>
  Dim mySelectedInfo() As RoListView.tsSelectedInfo
  ''' <summary>
  ''' Set to the group ID at the end of a MakeNewNet rebuild.
  ''' </summary>
  Dim meActuallyNet As Integer = -1

  Friend WithEvents UCtrlGroupAdjust1 As HW4.uctrlGroupAdjust
  Friend WithEvents UCtrlRoomLayout1 As HW4.uCtrlRoomLayout
  ''' <summary>
  ''' Group ID of the net shown in the list; -1 means none is built. MakeNewNet returns early when
  ''' asked for this ID again, so InvalidateNet sets it back to -1 to force a rebuild.
  ''' </summary>
  Friend CurrentNet As Integer = -1

  ''' <summary>
  ''' Settings of the group shown, looked up in StrNetz by group ID in MakeNewNet and handed to the
  ''' group adjust, room layout, Aw and log config controls. SaveLastSetting uses its iNetzGroup to
  ''' find the StrNetz entry to write back, and during a rebuild it is only updated after that save,
  ''' so the save goes to the group being left.
  ''' </summary>
  Dim NetSettings As StrNetzGroupHW4

  Enum ColumnValueType
    Invalid
    Wert1
    Wert2
    Calc
  End Enum

  Public Event SingleItemSelected(ByVal Value As Boolean)

  ''' <summary>
  ''' Builds the designer controls, applies the font and paint settings outside design mode, then
  ''' creates the group adjust and room layout controls in code, because they are not placed by the
  ''' designer, and docks them into their tab pages.
  ''' </summary>
  Public Sub New()
    ' Dieser Aufruf ist für den Windows.Forms-Formular-Designer erforderlich.
    InitializeComponent()
    'InitControl darf nur beim ersten Start ausgeführt werden, deswegen nur hier aufrufen
    If Me.DesignMode = False Then  'Wenn wir im Designmode sind wird das nicht ausgeführt
      InitControl()
    End If

    ' Docked to fill TabPage3; MakeNewNet initialises it for each group with NetSettings and the
    ' unit arrays.
    UCtrlGroupAdjust1 = New uctrlGroupAdjust()
    UCtrlGroupAdjust1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TabPage3.Controls.Add(Me.UCtrlGroupAdjust1)

    ' Docked to fill TabPage2; MakeNewNet initialises it per group, and SaveLastSetting reads its
    ' image file and text labels back.
    UCtrlRoomLayout1 = New uCtrlRoomLayout()
    UCtrlRoomLayout1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TabPage2.Controls.Add(Me.UCtrlRoomLayout1)

    'Add an event handler
    Dim frm As HW4.frmMain = HW4.frmMain.GetMainRef()
    ' Room layout dialog requests are handled by the main form instance returned by GetMainRef,
    ' not by this control.
    AddHandler UCtrlRoomLayout1.DialogRequest, AddressOf frm.RoomLayout_DialogRequest

  End Sub

  '************************************************************************************
  Private Sub InitControl()
    ' Turns on double buffering with all painting done in WM_PAINT, then clamps the stored group
    ' font size into 10 to 50 before using it. The clamped value is written back to the setting,
    ' so 8 becomes 10 and 72 becomes 50.
    Try
      Me.SetStyle(ControlStyles.DoubleBuffer, True)
      Me.SetStyle(ControlStyles.UserPaint, True)
      Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
      If INI.StrHW4Set.iGroupFont < 10 Then INI.StrHW4Set.iGroupFont = 10
      If INI.StrHW4Set.iGroupFont > 50 Then INI.StrHW4Set.iGroupFont = 50
      ' The size is in points, the default unit of this Font constructor; pikData compares the
      ' panel's remembered size with the same setting to apply later changes.
      PnlValues.Font = New Font(PnlValues.Font.FontFamily, INI.StrHW4Set.iGroupFont)
    Catch ex As Exception
      Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub
  '*********************************************************************************

  Private Sub UserControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' DoEvents before and after the setup lets pending window messages be processed around the
    ' loading of texts and chart.
    Try
      'Damit nicht gefreezed wird
      Application.DoEvents()
      set_uCtrlNet()
      Application.DoEvents()
    Catch ex As Exception
      Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  Private Sub set_uCtrlNet()
    Try

      ' Tab captions are read from the language file by section and key.
      TabPage1.Text = INI.ReadLanguageFile("[form.uCtrlNet]", "000052")
      TabPage2.Text = INI.ReadLanguageFile("[form.uCtrlNet]", "000053")
      TabPage3.Text = INI.ReadLanguageFile("[form.uCtrlNet]", "000054")
      TabPage4.Text = INI.ReadLanguageFile("[form.uCtrlNet]", "000055")
      TabPage5.Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000607")

      ' The listed licence IDs remove TabPage5, and ID 24 also removes TabPage2, which hosts the
      ' room layout control. Removal only detaches the pages; their controls still exist and are
      ' still initialised by MakeNewNet.
      If StrLiscense.ByLiscenseID = 24 Or _
         StrLiscense.ByLiscenseID = 20 Or _
         StrLiscense.ByLiscenseID = 64 Or _
         StrLiscense.ByLiscenseID = 88 Or _
         StrLiscense.ByLiscenseID = 90 Then
        TabControl1.TabPages.Remove(TabPage5)
      End If

      If StrLiscense.ByLiscenseID = 24 Then
        TabControl1.TabPages.Remove(TabPage2)
      End If

      ' With monitoring off the chart is not created here, so multiChart stays Nothing and the chart
      ' methods that check for it do nothing until MakeNewNet runs with monitoring switched on.
      If StrHW4Set.bOnlineMonitoring = False Then
        Return
      End If

      Dim langData As RoChart.RoChart.tsChartText

      langData.txtAddLabel = INI.ReadLanguageFile("[form.frmViewData]", "001000")
      langData.txtAttachLabel = INI.ReadLanguageFile("[form.frmViewData]", "001001")
      langData.txtDefaultView = INI.ReadLanguageFile("[form.frmViewData]", "001002")
      langData.txtDeleteLabel = INI.ReadLanguageFile("[form.frmViewData]", "001003")
      langData.txtEditLabel = INI.ReadLanguageFile("[form.frmViewData]", "001004")
      langData.txtLabelDefaultText = INI.ReadLanguageFile("[form.frmViewData]", "001005")
      langData.txtShowAlarmZone = INI.ReadLanguageFile("[form.frmViewData]", "001006")
      langData.txtShowAll = INI.ReadLanguageFile("[form.frmViewData]", "001007")
      langData.txtShowExclusive = INI.ReadLanguageFile("[form.frmViewData]", "001008")
      langData.txtShowGraph = INI.ReadLanguageFile("[form.frmViewData]", "001009")
      langData.txtShowRoller = INI.ReadLanguageFile("[form.frmViewData]", "001010")
      langData.txtLabelOrientation = INI.ReadLanguageFile("[form.frmViewData]", "001011")

      ' The chart is created only with the chart view option on; UpdateChartSettings then applies
      ' the stored chart style to it.
      If StrHW4Set.bOnlineViewCart Then
        multiChart = New MultiChartControl
        multiChart.Dock = DockStyle.Fill
        PnlChart.Controls.Add(multiChart)
        UpdateChartSettings()
      End If

      ' Width comes from iSplitter_uCtrlNet_Y and height from iSplitter_uCtrlNet_X, matching
      ' Splitter_X_SplitterMoved, which stores the panel height in X and its width in Y.
      PnlValues.Size = New Size(StrHW4Set.iSplitter_uCtrlNet_Y, StrHW4Set.iSplitter_uCtrlNet_X)

    Catch ex As Exception
      Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  Public Sub UpdateChartSettings()
    ' Applies INI.StrViewData.ChartData to the chart. With the background image on, the logo is
    ' tiled behind the chart and the chart and plot area colours of the local chartStyle are made
    ' transparent so the tiles show through; otherwise the image is removed and the stored
    ' background colour is used.
    Try
      If multiChart Is Nothing Then
        Return
      End If

      Dim chartStyle As RoChart.RoChart.tsChartStyle = INI.StrViewData.ChartData

      If INI.StrViewData.ShowBackgroundImage Then
        ' Image.FromFile throws if the bitmap is missing under AppDirectory; the exception is
        ' logged by the handler below, and multiChart.UpdateChartSettings is then skipped for this
        ' call.
        multiChart.BackgroundImage = Image.FromFile(AppDirectory + "/picture/Wlogo1.bmp")
        multiChart.BackgroundImageLayout = ImageLayout.Tile
        multiChart.BackColor = Color.Transparent
        chartStyle.ChartBackgroundColor = Color.Transparent
        chartStyle.PlotAreaBackgroundColor = Color.Transparent
      Else
        multiChart.BackgroundImage = Nothing
        multiChart.BackColor = INI.StrViewData.ChartData.ChartBackgroundColor
      End If

      multiChart.UpdateChartSettings(chartStyle)
    Catch ex As Exception
      Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub
  '*********************************************************************************
  Private Function GetTend(ByVal UnitIndex As Integer, ByVal Probe As Integer, ByVal Value As Integer) As String
    Dim myString As String = ""
    Try
      ' Relay channels, probe index 9 and up, never get a marker.
      If INI.StrHW4Set.bTrendVisible And Probe < 9 Then
        If Value = 0 Then
          If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Value1Status.Trend = Command.eTrend.NO_TREND Then
            myString = "  "
          End If
          If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Value1Status.Trend = Command.eTrend.TREND_DOWN Then
            myString = " -"
          End If
          If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Value1Status.Trend = Command.eTrend.TREND_UP Then
            myString = " +"
          End If
          If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Value1Status.Trend = Command.eTrend.TREND_STABLE Then
            myString = " ="
          End If
        End If
        If Value = 1 Then
          If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Value2Status.Trend = Command.eTrend.NO_TREND Then
            myString = "  "
          End If
          If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Value2Status.Trend = Command.eTrend.TREND_DOWN Then
            myString = " -"
          End If
          If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Value2Status.Trend = Command.eTrend.TREND_UP Then
            myString = " +"
          End If
          If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Value2Status.Trend = Command.eTrend.TREND_STABLE Then
            myString = " ="
          End If
        End If
        If Value = 2 Then
          If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).CalcStatus.Trend = Command.eTrend.NO_TREND Then
            myString = "  "
          End If
          If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).CalcStatus.Trend = Command.eTrend.TREND_DOWN Then
            myString = " -"
          End If
          If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).CalcStatus.Trend = Command.eTrend.TREND_UP Then
            myString = " +"
          End If
          If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).CalcStatus.Trend = Command.eTrend.TREND_STABLE Then
            myString = " ="
          End If
        End If
      End If
      GetTend = myString
    Catch ex As Exception
      Event_Logg(ex.Message, ex.StackTrace)
      GetTend = ""
    End Try
  End Function
  '*********************************************************************************
  Public Sub pikData()
    Dim Index As Integer
    Dim UnitIndex, Probe, ItemNr, Item, RowNr, RelaisNr As Integer
    Dim BTDic As SortedList

    Try
      'Wichtig wegen spalten aktuallisierung !
      If NetCnf(Index).imeIndex >= StrMyUnitDB.Length Then
        Return
      End If

      ' PnlValues.TabIndex holds the font size last applied, so the font object is rebuilt only
      ' when iGroupFont changes, for example from 12 to 14.
      If PnlValues.TabIndex <> INI.StrHW4Set.iGroupFont Then
        PnlValues.Font = New Font(PnlValues.Font.FontFamily, INI.StrHW4Set.iGroupFont)
        PnlValues.TabIndex = INI.StrHW4Set.iGroupFont
      End If

      ' BTDic maps each distinct unit index to a row shade in order of first appearance in NetCnf,
      ' starting with WhiteSmoke. With rows for units 4, 4, 7 and 9, unit 4 gets WhiteSmoke
      ' (colorCount 0), 7 gets White and 9 WhiteSmoke again, so all rows of one unit share a
      ' shade. IIf returns Object, hence the CType to Color wherever it is read.
      BTDic = New SortedList
      Dim colorCount As Integer = 0
      For i As Integer = 1 To NetCnf.Length - 1
        If Not BTDic.ContainsKey(NetCnf(i).imeIndex) Then
          BTDic.Add(NetCnf(i).imeIndex, IIf((colorCount Mod 2) = 1, Color.White, Color.WhiteSmoke))
          colorCount += 1
        End If
      Next

      Dim c As Color

      ' Shades every cell of each row from its unit: the row's index i selects NetCnf(i + 1).
      ' Subitems are coloured one by one because rows were built with UseItemStyleForSubItems off.
      For Each rowItem As ListViewItem In LsVOnlineData.Items
        c = CType(BTDic.Item(NetCnf(LsVOnlineData.Items.IndexOf(rowItem) + 1).imeIndex), Color)
        rowItem.BackColor = c
        For i As Integer = 0 To rowItem.SubItems.Count - 1
          rowItem.SubItems(i).BackColor = c
        Next
      Next

      ' Content is chosen by header text, not by column index, so columns the user reorders keep
      ' their data. The header text is the language text MakeNewNet used when it added the column
      ' for field key Format(field, "000000").
      For Item = 0 To LsVOnlineData.Columns.Count - 1
        If LsVOnlineData.Columns(Item) Is Nothing = False Then
          If LsVOnlineData.Columns(Item).Text.Trim = INI.ReadLanguageFile("[form.uCtrlNet]", "000001").Trim Then
            ' The unit-level columns for keys 000001 to 000004 are filled only on the first row of
            ' each unit, found where the serial differs from the previous entry. For row 0 the
            ' previous entry is the placeholder, whose serial never equals a zero-padded
            ' ten-character serial, so the first row is always filled; with three rows for unit A
            ' followed by unit B, rows 0 and 3 get text.
            For ItemNr = 1 To UBound(NetCnf)
              If NetCnf(ItemNr - 1).sUnitSnr <> NetCnf(ItemNr).sUnitSnr Then
                LsVOnlineData.Items(ItemNr - 1).SubItems(Item).Text = NetCnf(ItemNr).sUnitName.Trim
                ' The cell colour comes from the unit's highest released alarm colour, with the
                ' unit's row shade from BTDic passed as the second argument.
                LsVOnlineData.SetBackgroundColor(LsVOnlineData.Items(ItemNr - 1), Item, StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.GetHighestReleasedAlarmColor(True, CType(BTDic.Item(NetCnf(ItemNr).imeIndex), Color)))
              End If
            Next
          End If
          If LsVOnlineData.Columns(Item).Text.Trim = INI.ReadLanguageFile("[form.uCtrlNet]", "000002").Trim Then
            For ItemNr = 1 To UBound(NetCnf)
              If NetCnf(ItemNr - 1).sUnitSnr <> NetCnf(ItemNr).sUnitSnr Then
                LsVOnlineData.Items(ItemNr - 1).SubItems(Item).Text = StrUnit(NetCnf(ItemNr).imeIndex).UnitTypeName
                LsVOnlineData.SetBackgroundColor(LsVOnlineData.Items(ItemNr - 1), Item, StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.GetHighestReleasedAlarmColor(True, CType(BTDic.Item(NetCnf(ItemNr).imeIndex), Color)))
              End If
            Next
          End If
          If LsVOnlineData.Columns(Item).Text.Trim = INI.ReadLanguageFile("[form.uCtrlNet]", "000003").Trim Then
            For ItemNr = 1 To UBound(NetCnf)
              If NetCnf(ItemNr - 1).sUnitSnr <> NetCnf(ItemNr).sUnitSnr Then
                LsVOnlineData.Items(ItemNr - 1).SubItems(Item).Text = NetCnf(ItemNr).meAdress
                LsVOnlineData.SetBackgroundColor(LsVOnlineData.Items(ItemNr - 1), Item, StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.GetHighestReleasedAlarmColor(True, CType(BTDic.Item(NetCnf(ItemNr).imeIndex), Color)))
              End If
            Next
          End If
          If LsVOnlineData.Columns(Item).Text.Trim = INI.ReadLanguageFile("[form.uCtrlNet]", "000004").Trim Then
            For ItemNr = 1 To UBound(NetCnf)
              If NetCnf(ItemNr - 1).sUnitSnr <> NetCnf(ItemNr).sUnitSnr Then
                LsVOnlineData.Items(ItemNr - 1).SubItems(Item).Text = NetCnf(ItemNr).sUnitSnr
                ' This column calls GetHighestReleasedAlarmColor without the row shade, unlike the
                ' three columns above.
                LsVOnlineData.SetBackgroundColor(LsVOnlineData.Items(ItemNr - 1), Item, StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.GetHighestReleasedAlarmColor(True))
              End If
            Next
          End If
          ' Key 000005 shows the probe description when the channel lies inside the unit's Probe
          ' array. Channels past its end fall to the relay branch, where channel 10 takes
          ' Relais(0).Name and so on up to channel 15 with Relais(5).Name, each only if the relay
          ' array is long enough. Units whose MySerieNummer is Nothing are left untouched.
          If LsVOnlineData.Columns(Item).Text.Trim = INI.ReadLanguageFile("[form.uCtrlNet]", "000005").Trim Then
            For ItemNr = 1 To UBound(NetCnf)
              If LsVOnlineData.Columns(Item) Is Nothing = False Then
                If StrMyUnitDB(NetCnf(ItemNr).imeIndex).MySerieNummer Is Nothing = False Then
                  If (NetCnf(ItemNr).iunitProbNr - 1) <= UBound(StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Probe) Then
                    If StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Probe(NetCnf(ItemNr).iunitProbNr - 1).Description Is Nothing = False Then
                      LsVOnlineData.Items(ItemNr - 1).SubItems(Item).Text = StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Probe(NetCnf(ItemNr).iunitProbNr - 1).Description
                    Else
                      LsVOnlineData.Items(ItemNr - 1).SubItems(Item).Text = ""
                    End If
                  ElseIf StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Relais Is Nothing = False Then
                    If NetCnf(ItemNr).iunitProbNr = 10 And StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Relais.Length > 0 Then LsVOnlineData.Items(ItemNr - 1).SubItems(Item).Text = StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Relais(0).Name
                    If NetCnf(ItemNr).iunitProbNr = 11 And StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Relais.Length > 1 Then LsVOnlineData.Items(ItemNr - 1).SubItems(Item).Text = StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Relais(1).Name
                    If NetCnf(ItemNr).iunitProbNr = 12 And StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Relais.Length > 2 Then LsVOnlineData.Items(ItemNr - 1).SubItems(Item).Text = StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Relais(2).Name
                    If NetCnf(ItemNr).iunitProbNr = 13 And StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Relais.Length > 3 Then LsVOnlineData.Items(ItemNr - 1).SubItems(Item).Text = StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Relais(3).Name
                    If NetCnf(ItemNr).iunitProbNr = 14 And StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Relais.Length > 4 Then LsVOnlineData.Items(ItemNr - 1).SubItems(Item).Text = StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Relais(4).Name
                    If NetCnf(ItemNr).iunitProbNr = 15 And StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Relais.Length > 5 Then LsVOnlineData.Items(ItemNr - 1).SubItems(Item).Text = StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Relais(5).Name
                  End If
                End If
              Else
                LsVOnlineData.Items(ItemNr - 1).SubItems(Item).Text = ""
              End If

            Next
          End If
          ' Key 000006 labels the channel: channels 8 and 9 use fixed texts from the measure
          ' section, and channels above 9 use text 000510 plus the relay number, so channel 12
          ' gives that text followed by " 3". Channels 1 to 7 show their number.
          If LsVOnlineData.Columns(Item).Text.Trim = INI.ReadLanguageFile("[form.uCtrlNet]", "000006").Trim Then
            For ItemNr = 1 To UBound(NetCnf)
              If NetCnf(ItemNr).iunitProbNr = 8 Then
                LsVOnlineData.Items(ItemNr - 1).SubItems(Item).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000023").Trim
              ElseIf NetCnf(ItemNr).iunitProbNr = 9 Then
                LsVOnlineData.Items(ItemNr - 1).SubItems(Item).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000050").Trim
              ElseIf NetCnf(ItemNr).iunitProbNr > 9 Then
                LsVOnlineData.Items(ItemNr - 1).SubItems(Item).Text = INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000510").Trim & " " & CStr(NetCnf(ItemNr).iunitProbNr - 9)
              Else
                LsVOnlineData.Items(ItemNr - 1).SubItems(Item).Text = CStr(NetCnf(ItemNr).iunitProbNr)
              End If
            Next
          End If
          ' Key 000007 covers channels 1 to 7, probe index 0 to 6, inside the Probe array. The
          ' cell is cleared first and then filled with Value1 only for the listed probe types, so
          ' any other type leaves it blank.
          If LsVOnlineData.Columns(Item).Text.Trim = INI.ReadLanguageFile("[form.uCtrlNet]", "000007").Trim Then
            For ItemNr = 1 To UBound(NetCnf)
              Dim myNetCnf As StrNetCnf = NetCnf(ItemNr)
              If StrMyUnitDB(NetCnf(ItemNr).imeIndex).MySerieNummer Is Nothing = False Then
                If (NetCnf(ItemNr).iunitProbNr - 1) <= UBound(StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Probe) And (NetCnf(ItemNr).iunitProbNr - 1) <= 6 Then
                  UnitIndex = NetCnf(ItemNr).imeIndex
                  Probe = NetCnf(ItemNr).iunitProbNr - 1
                  RowNr = ItemNr - 1
                  LsVOnlineData.Items(RowNr).SubItems(Item).Text = ""
                  If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.STS Then ShowValue1(UnitIndex, Probe, RowNr, Item)
                  If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.AZHL Then ShowValue1(UnitIndex, Probe, RowNr, Item)
                  If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.SENSIRION Then ShowValue1(UnitIndex, Probe, RowNr, Item)
                  If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.ANALOG_HUMI_TEMP Then ShowValue1(UnitIndex, Probe, RowNr, Item)
                  If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.NO_PROBE_CONNECTED Then ShowValue1(UnitIndex, Probe, RowNr, Item)
                  If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.DISABLED Then ShowValue1(UnitIndex, Probe, RowNr, Item)
                End If
              End If
            Next
          End If
          ' Key 000008 shows Value2 for the listed types, except AZTL, whose Value1 appears here;
          ' pikGraphData charts AZTL in this column with value index 0 to match.
          If LsVOnlineData.Columns(Item).Text.Trim = INI.ReadLanguageFile("[form.uCtrlNet]", "000008").Trim Then
            For ItemNr = 1 To UBound(NetCnf)
              Dim myNetCnf As StrNetCnf = NetCnf(ItemNr)
              If StrMyUnitDB(NetCnf(ItemNr).imeIndex).MySerieNummer Is Nothing = False Then
                If (NetCnf(ItemNr).iunitProbNr - 1) <= UBound(StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Probe) And (NetCnf(ItemNr).iunitProbNr - 1) <= 6 Then
                  UnitIndex = NetCnf(ItemNr).imeIndex
                  Probe = NetCnf(ItemNr).iunitProbNr - 1
                  RowNr = ItemNr - 1
                  LsVOnlineData.Items(RowNr).SubItems(Item).Text = ""
                  If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.STS Then ShowValue2(UnitIndex, Probe, RowNr, Item)
                  If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.LOWDP Then ShowValue2(UnitIndex, Probe, RowNr, Item)
                  If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.AZHL Then ShowValue2(UnitIndex, Probe, RowNr, Item)
                  If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.AZTL Then ShowValue1(UnitIndex, Probe, RowNr, Item)
                  If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.SENSIRION Then ShowValue2(UnitIndex, Probe, RowNr, Item)
                  If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.ANALOG_HUMI_TEMP Then ShowValue2(UnitIndex, Probe, RowNr, Item)
                  If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.PT100 Then ShowValue2(UnitIndex, Probe, RowNr, Item)
                  If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.NO_PROBE_CONNECTED Then ShowValue2(UnitIndex, Probe, RowNr, Item)
                  If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.DISABLED Then ShowValue2(UnitIndex, Probe, RowNr, Item)
                  If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.AWTHERM_TEMPSETPOINT Then ShowValue2(UnitIndex, Probe, RowNr, Item)
                End If
              End If
            Next
          End If
          ' Key 000009 shows the calculated value through ShowCalc for the listed types only.
          If LsVOnlineData.Columns(Item).Text.Trim = INI.ReadLanguageFile("[form.uCtrlNet]", "000009").Trim Then
            For ItemNr = 1 To UBound(NetCnf)
              Dim myNetCnf As StrNetCnf = NetCnf(ItemNr)
              If StrMyUnitDB(NetCnf(ItemNr).imeIndex).MySerieNummer Is Nothing = False Then
                If (NetCnf(ItemNr).iunitProbNr - 1) <= UBound(StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Probe) And (NetCnf(ItemNr).iunitProbNr - 1) <= 6 Then
                  UnitIndex = NetCnf(ItemNr).imeIndex
                  Probe = NetCnf(ItemNr).iunitProbNr - 1
                  RowNr = ItemNr - 1
                  LsVOnlineData.Items(RowNr).SubItems(Item).Text = ""
                  If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.STS Then ShowCalc(UnitIndex, Probe, RowNr, Item)
                  If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.SENSIRION Then ShowCalc(UnitIndex, Probe, RowNr, Item)
                  If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.ANALOG_HUMI_TEMP Then ShowCalc(UnitIndex, Probe, RowNr, Item)
                  If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.NO_PROBE_CONNECTED Then ShowCalc(UnitIndex, Probe, RowNr, Item)
                  If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.DISABLED Then ShowCalc(UnitIndex, Probe, RowNr, Item)
                End If
              End If
            Next
          End If
          ' Key 000010 shows Value1 for analog, third-party and pressure probes. The pressure test
          ' reads as (DeviceID = "E"c) = False, so pressure is skipped on units whose DeviceID is
          ' E.
          If LsVOnlineData.Columns(Item).Text.Trim = INI.ReadLanguageFile("[form.uCtrlNet]", "000010").Trim Then
            For ItemNr = 1 To UBound(NetCnf)
              Dim myNetCnf As StrNetCnf = NetCnf(ItemNr)
              If StrMyUnitDB(NetCnf(ItemNr).imeIndex).MySerieNummer Is Nothing = False Then
                If (NetCnf(ItemNr).iunitProbNr - 1) <= UBound(StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Probe) And (NetCnf(ItemNr).iunitProbNr - 1) <= 6 Then
                  UnitIndex = NetCnf(ItemNr).imeIndex
                  Probe = NetCnf(ItemNr).iunitProbNr - 1
                  RowNr = ItemNr - 1
                  LsVOnlineData.Items(RowNr).SubItems(Item).Text = ""
                  If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.ANALOG Then ShowValue1(UnitIndex, Probe, RowNr, Item)
                  If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.THIRDPARTY Then ShowValue1(UnitIndex, Probe, RowNr, Item)
                  If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.PRESSURE Then
                    If StrMyUnitDB(UnitIndex).MyData.DeviceID = "E"c = False Then ShowValue1(UnitIndex, Probe, RowNr, Item)
                  End If
                End If
              End If
            Next
          End If
          ' Keys 000011 and 000012 show Value1 and Value2 of channel 8, probe index 7, with no
          ' type check and without clearing the cell first.
          If LsVOnlineData.Columns(Item).Text.Trim = INI.ReadLanguageFile("[form.uCtrlNet]", "000011").Trim Then
            For ItemNr = 1 To UBound(NetCnf)
              Dim myNetCnf As StrNetCnf = NetCnf(ItemNr)
              If StrMyUnitDB(NetCnf(ItemNr).imeIndex).MySerieNummer Is Nothing = False Then
                If (NetCnf(ItemNr).iunitProbNr - 1) <= UBound(StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Probe) And (NetCnf(ItemNr).iunitProbNr - 1) = 7 Then
                  UnitIndex = NetCnf(ItemNr).imeIndex
                  Probe = NetCnf(ItemNr).iunitProbNr - 1
                  RowNr = ItemNr - 1
                  ShowValue1(UnitIndex, Probe, RowNr, Item)
                End If
              End If
            Next
          End If
          If LsVOnlineData.Columns(Item).Text.Trim = INI.ReadLanguageFile("[form.uCtrlNet]", "000012").Trim Then
            For ItemNr = 1 To UBound(NetCnf)
              Dim myNetCnf As StrNetCnf = NetCnf(ItemNr)
              If StrMyUnitDB(NetCnf(ItemNr).imeIndex).MySerieNummer Is Nothing = False Then
                If (NetCnf(ItemNr).iunitProbNr - 1) <= UBound(StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Probe) And (NetCnf(ItemNr).iunitProbNr - 1) = 7 Then
                  UnitIndex = NetCnf(ItemNr).imeIndex
                  Probe = NetCnf(ItemNr).iunitProbNr - 1
                  RowNr = ItemNr - 1
                  ShowValue2(UnitIndex, Probe, RowNr, Item)
                End If
              End If
            Next
          End If
          ' Key 000013 shows Value1 for channels 1 to 9 inside the Probe array and relay states
          ' for channels above 9. ShowRelais receives channel minus 10, so channel 10 reads
          ' Relais(0).
          If LsVOnlineData.Columns(Item).Text.Trim = INI.ReadLanguageFile("[form.uCtrlNet]", "000013").Trim Then
            For ItemNr = 1 To UBound(NetCnf)
              If StrMyUnitDB(NetCnf(ItemNr).imeIndex).MySerieNummer Is Nothing = False Then
                If (NetCnf(ItemNr).iunitProbNr - 1) <= UBound(StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Probe) And (NetCnf(ItemNr).iunitProbNr - 1) <= 8 Then
                  UnitIndex = NetCnf(ItemNr).imeIndex
                  Probe = NetCnf(ItemNr).iunitProbNr - 1
                  RowNr = ItemNr - 1
                  ShowValue1(UnitIndex, Probe, RowNr, Item)
                ElseIf NetCnf(ItemNr).iunitProbNr > 9 Then 'Relais
                  UnitIndex = NetCnf(ItemNr).imeIndex
                  RelaisNr = NetCnf(ItemNr).iunitProbNr
                  RowNr = ItemNr - 1
                  ShowRelais(UnitIndex, RelaisNr - 10, RowNr, Item)
                End If
              End If
            Next
          End If
          ' Key 000014 shows Value2 for channels 1 to 8.
          If LsVOnlineData.Columns(Item).Text.Trim = INI.ReadLanguageFile("[form.uCtrlNet]", "000014").Trim Then
            For ItemNr = 1 To UBound(NetCnf)
              If StrMyUnitDB(NetCnf(ItemNr).imeIndex).MySerieNummer Is Nothing = False Then
                If (NetCnf(ItemNr).iunitProbNr - 1) <= UBound(StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Probe) And (NetCnf(ItemNr).iunitProbNr - 1) <= 7 Then
                  UnitIndex = NetCnf(ItemNr).imeIndex
                  Probe = NetCnf(ItemNr).iunitProbNr - 1
                  RowNr = ItemNr - 1
                  ShowValue2(UnitIndex, Probe, RowNr, Item)
                End If
              End If
            Next
          End If
          ' Key 000016 shows Value1 of channel 9, probe index 8, only.
          If LsVOnlineData.Columns(Item).Text.Trim = INI.ReadLanguageFile("[form.uCtrlNet]", "000016").Trim Then
            For ItemNr = 1 To UBound(NetCnf)
              If StrMyUnitDB(NetCnf(ItemNr).imeIndex).MySerieNummer Is Nothing = False Then
                If (NetCnf(ItemNr).iunitProbNr - 1) <= UBound(StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Probe) And (NetCnf(ItemNr).iunitProbNr - 1) = 8 Then
                  UnitIndex = NetCnf(ItemNr).imeIndex
                  Probe = NetCnf(ItemNr).iunitProbNr - 1
                  RowNr = ItemNr - 1
                  ShowValue1(UnitIndex, Probe, RowNr, Item)
                End If
              End If
            Next
          End If
          ' Key 000017 shows relay states for channels 10 and up, converted to a zero-based relay
          ' index as channel minus 10.
          If LsVOnlineData.Columns(Item).Text.Trim = INI.ReadLanguageFile("[form.uCtrlNet]", "000017").Trim Then
            For ItemNr = 1 To UBound(NetCnf)
              If StrMyUnitDB(NetCnf(ItemNr).imeIndex).MySerieNummer Is Nothing = False Then
                If (NetCnf(ItemNr).iunitProbNr - 1) > 8 Then 'Relais
                  UnitIndex = NetCnf(ItemNr).imeIndex
                  RelaisNr = NetCnf(ItemNr).iunitProbNr
                  RowNr = ItemNr - 1
                  ShowRelais(UnitIndex, RelaisNr - 10, RowNr, Item)
                End If
              End If
            Next
          End If
          ' Key 000018 shows each probe's own serial number for channels 1 to 8.
          If LsVOnlineData.Columns(Item).Text.Trim = INI.ReadLanguageFile("[form.uCtrlNet]", "000018").Trim Then
            For ItemNr = 1 To UBound(NetCnf)
              If StrMyUnitDB(NetCnf(ItemNr).imeIndex).MySerieNummer Is Nothing = False Then
                If (NetCnf(ItemNr).iunitProbNr - 1) <= UBound(StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Probe) And (NetCnf(ItemNr).iunitProbNr - 1) <= 7 Then
                  UnitIndex = NetCnf(ItemNr).imeIndex
                  Probe = NetCnf(ItemNr).iunitProbNr - 1
                  RowNr = ItemNr - 1
                  LsVOnlineData.Items(RowNr).SubItems(Item).Text = StrMyUnitDB(UnitIndex).MyData.Probe(Probe).SerialNumber
                End If
              End If
            Next
          End If
          ' Keys 000019, 000020 and 000021 show Value1 only for pressure, LOWDP and the two CO2
          ' types respectively; cells of other types are not cleared.
          If LsVOnlineData.Columns(Item).Text.Trim = INI.ReadLanguageFile("[form.uCtrlNet]", "000019").Trim Then
            For ItemNr = 1 To UBound(NetCnf)
              If StrMyUnitDB(NetCnf(ItemNr).imeIndex).MySerieNummer Is Nothing = False Then
                If (NetCnf(ItemNr).iunitProbNr - 1) <= UBound(StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Probe) And (NetCnf(ItemNr).iunitProbNr - 1) <= 7 Then
                  UnitIndex = NetCnf(ItemNr).imeIndex
                  Probe = NetCnf(ItemNr).iunitProbNr - 1
                  RowNr = ItemNr - 1
                  If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.PRESSURE Then ShowValue1(UnitIndex, Probe, RowNr, Item)
                End If
              End If
            Next
          End If
          If LsVOnlineData.Columns(Item).Text.Trim = INI.ReadLanguageFile("[form.uCtrlNet]", "000020").Trim Then
            For ItemNr = 1 To UBound(NetCnf)
              If StrMyUnitDB(NetCnf(ItemNr).imeIndex).MySerieNummer Is Nothing = False Then
                If (NetCnf(ItemNr).iunitProbNr - 1) <= UBound(StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Probe) And (NetCnf(ItemNr).iunitProbNr - 1) <= 7 Then
                  UnitIndex = NetCnf(ItemNr).imeIndex
                  Probe = NetCnf(ItemNr).iunitProbNr - 1
                  RowNr = ItemNr - 1
                  If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.LOWDP Then ShowValue1(UnitIndex, Probe, RowNr, Item)
                End If
              End If
            Next
          End If
          If LsVOnlineData.Columns(Item).Text.Trim = INI.ReadLanguageFile("[form.uCtrlNet]", "000021").Trim Then
            For ItemNr = 1 To UBound(NetCnf)
              If StrMyUnitDB(NetCnf(ItemNr).imeIndex).MySerieNummer Is Nothing = False Then
                If (NetCnf(ItemNr).iunitProbNr - 1) <= UBound(StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Probe) And (NetCnf(ItemNr).iunitProbNr - 1) <= 7 Then
                  UnitIndex = NetCnf(ItemNr).imeIndex
                  Probe = NetCnf(ItemNr).iunitProbNr - 1
                  RowNr = ItemNr - 1
                  If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.GPFG2_CO2 Then ShowValue1(UnitIndex, Probe, RowNr, Item)
                  If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.GP_CO2 Then ShowValue1(UnitIndex, Probe, RowNr, Item)
                End If
              End If
            Next
          End If
          ' Key 000022 writes the unit's battery level with one decimal on each of its rows for
          ' channels 1 to 8, so 87.26 gives "87.3%". A NaN battery value leaves the text the cell
          ' already had.
          If LsVOnlineData.Columns(Item).Text.Trim = INI.ReadLanguageFile("[form.uCtrlNet]", "000022").Trim Then
            For ItemNr = 1 To UBound(NetCnf)
              If StrMyUnitDB(NetCnf(ItemNr).imeIndex).MySerieNummer Is Nothing = False Then
                If (NetCnf(ItemNr).iunitProbNr - 1) <= UBound(StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Probe) And (NetCnf(ItemNr).iunitProbNr - 1) <= 7 Then
                  UnitIndex = NetCnf(ItemNr).imeIndex
                  If Single.IsNaN(StrMyUnitDB(UnitIndex).MyData.Battery) = False Then
                    LsVOnlineData.Items(ItemNr - 1).SubItems(Item).Text = String.Format("{0:0.0}%", StrMyUnitDB(UnitIndex).MyData.Battery)
                  End If
                End If
              End If
            Next
          End If
          ' Key 000023 does the same with the unit's signal value.
          If LsVOnlineData.Columns(Item).Text.Trim = INI.ReadLanguageFile("[form.uCtrlNet]", "000023").Trim Then
            For ItemNr = 1 To UBound(NetCnf)
              If StrMyUnitDB(NetCnf(ItemNr).imeIndex).MySerieNummer Is Nothing = False Then
                If (NetCnf(ItemNr).iunitProbNr - 1) <= UBound(StrMyUnitDB(NetCnf(ItemNr).imeIndex).MyData.Probe) And (NetCnf(ItemNr).iunitProbNr - 1) <= 7 Then
                  UnitIndex = NetCnf(ItemNr).imeIndex
                  Probe = NetCnf(ItemNr).iunitProbNr - 1
                  RowNr = ItemNr - 1
                  If Single.IsNaN(StrMyUnitDB(UnitIndex).MyData.Signal) = False Then
                    LsVOnlineData.Items(ItemNr - 1).SubItems(Item).Text = String.Format("{0:0.0}%", StrMyUnitDB(UnitIndex).MyData.Signal)
                  End If
                End If
              End If
            Next
          End If
        End If
      Next

      ' Logging icons are updated after all cells are written, then the Aw tab refreshes its own
      ' view.
      UpdateMonitoringInfo(Item)
      UCtrlAw1.UpdateView()
    Catch ex As Exception
      Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Sets each row's icon from the logging state of its channel: image 0 when StrUnit reports the
  ''' probe as logging and field 15, the "!" column, is visible, otherwise image 3. Row r again
  ''' reads NetCnf(r + 1).
  ''' </summary>
  Private Sub UpdateMonitoringInfo(ByVal i As Integer)
    Try
      For ItemNr As Integer = 1 To UBound(NetCnf)
        Dim u As Integer = NetCnf(ItemNr).imeIndex
        Dim p As Integer = NetCnf(ItemNr).iunitProbNr - 1
        If StrUnit(u).ProbeIsLogging(p) And StrNetzFild.FildVisible(15) Then
          LsVOnlineData.Items(ItemNr - 1).ImageIndex = 0
        Else
          LsVOnlineData.Items(ItemNr - 1).ImageIndex = 3
        End If
      Next
    Catch ex As Exception
      Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Redraws the chart data; does nothing while no chart exists.
  ''' </summary>
  Public Sub UpdateChart()
    If multiChart IsNot Nothing Then
      multiChart.UpdateCharts()
    End If
  End Sub

  ''' <summary>
  ''' Requires an existing chart: there is no Nothing check here, so calling it while multiChart is
  ''' Nothing raises NullReferenceException to the caller.
  ''' </summary>
  Public Sub ZoomInit()
    multiChart.ZoomInit()
  End Sub

  ''' <summary>
  ''' Passes the roller setting to the chart when one exists.
  ''' </summary>
  Public Sub SetRoller(ByVal enabled As Boolean)
    If multiChart IsNot Nothing Then
      multiChart.SetRoller(enabled)
    End If
  End Sub

  ''' <summary>
  ''' Clears the chart's data, then shows or hides the alarm zones according to
  ''' INI.StrViewData.ShowAlarmZone.
  ''' </summary>
  Public Sub ClearData()
    If multiChart IsNot Nothing Then
      multiChart.ClearData()
      If INI.StrViewData.ShowAlarmZone Then
        multiChart.ShowAlarmZones()
      Else
        multiChart.HideAlarmZone()
      End If
    End If
  End Sub

  ''' <summary>
  ''' Rebuilds the chart series from the selected cells. Each selection's row is mapped to
  ''' NetCnf(row + 1) for unit and probe index, and the column header picks the chart type. The last
  ''' argument to chartSelection.Add follows the cell helpers: 0 where the cell shows Value1, 1 for
  ''' Value2 and 2 for the calculated value. The finished selection is handed to the chart, and
  ''' alarm zones are then shown or hidden from the view setting.
  ''' </summary>
  Private Sub pikGraphData()
    Try
      If multiChart Is Nothing Then
        Return
      End If

      ' Chart visibility follows the chart option on each call; while hidden, nothing else is
      ' updated.
      multiChart.Visible = StrHW4Set.bOnlineViewCart

      If multiChart.Visible = False Then
        Return
      End If

      If Not mySelectedInfo Is Nothing Then

        Dim chartSelection As New MultiChartControl.ChartSelection

        For SelCount As Integer = 0 To UBound(mySelectedInfo)

          ' With only the placeholder in NetCnf there are no rows, so no selection can map to one.
          If UBound(NetCnf) < 1 Then Exit For
          ' Skips selections that no longer fit the current list, for example a restored selection
          ' on row 12 when the group now has 10 rows and NetCnf.Length is 11.
          If mySelectedInfo(SelCount).Row + 1 < NetCnf.Length AndAlso mySelectedInfo(SelCount).Column < LsVOnlineData.Columns.Count Then
            Dim UnitIndex As Integer = NetCnf(mySelectedInfo(SelCount).Row + 1).imeIndex
            Dim Probe As Integer = NetCnf(mySelectedInfo(SelCount).Row + 1).iunitProbNr - 1

            ' Probe indices 0 to 6, which are channels 1 to 7.
            If Probe < 7 Then 'sts to syncro
              If LsVOnlineData.Columns(mySelectedInfo(SelCount).Column).Text = INI.ReadLanguageFile("[form.uCtrlNet]", "000007").Trim Then
                If (StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.NO_PROBE_CONNECTED Or _
                    StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.HYGROCLIP Or _
                    StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.SENSIRION Or _
                    StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.ANALOG_HUMI_TEMP Or _
                    StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.AZHL) Then
                  chartSelection.Add(MultiChartControl.ChartType.Humi, UnitIndex, Probe, 0)
                End If
              End If

              If LsVOnlineData.Columns(mySelectedInfo(SelCount).Column).Text = INI.ReadLanguageFile("[form.uCtrlNet]", "000008").Trim Then
                If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.NO_PROBE_CONNECTED Or _
                    StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.HYGROCLIP Or _
                    StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.LOWDP Or _
                    StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.SENSIRION Or _
                    StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.ANALOG_HUMI_TEMP Or _
                    StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.PT100 Or _
                    StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.AZHL Or _
                    StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.AWTHERM_TEMPSETPOINT Then
                  chartSelection.Add(MultiChartControl.ChartType.Temp, UnitIndex, Probe, 1)
                ElseIf StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.AZTL Then
                  chartSelection.Add(MultiChartControl.ChartType.Temp, UnitIndex, Probe, 0)
                End If
              End If

              If LsVOnlineData.Columns(mySelectedInfo(SelCount).Column).Text = INI.ReadLanguageFile("[form.uCtrlNet]", "000010").Trim Then
                If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.ANALOG Or _
                    ((StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.PRESSURE And (StrMyUnitDB(UnitIndex).MyData.DeviceID = "E"c = False)) Or _
                    StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.THIRDPARTY) Then
                  chartSelection.Add(MultiChartControl.ChartType.Analog, UnitIndex, Probe, 0)
                End If
              End If

              If LsVOnlineData.Columns(mySelectedInfo(SelCount).Column).Text = INI.ReadLanguageFile("[form.uCtrlNet]", "000019").Trim Then
                If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.PRESSURE Then
                  chartSelection.Add(MultiChartControl.ChartType.Pressure, UnitIndex, Probe, 0)
                End If
              End If

              If LsVOnlineData.Columns(mySelectedInfo(SelCount).Column).Text = INI.ReadLanguageFile("[form.uCtrlNet]", "000020").Trim Then
                If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.LOWDP Then
                  chartSelection.Add(MultiChartControl.ChartType.DewPoint, UnitIndex, Probe, 0)
                End If
              End If

              If LsVOnlineData.Columns(mySelectedInfo(SelCount).Column).Text = INI.ReadLanguageFile("[form.uCtrlNet]", "000021").Trim Then
                If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.GPFG2_CO2 Or _
                   StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.GP_CO2 Then
                  chartSelection.Add(MultiChartControl.ChartType.CO2, UnitIndex, Probe, 0)
                End If
              End If

              If LsVOnlineData.Columns(mySelectedInfo(SelCount).Column).Text = INI.ReadLanguageFile("[form.uCtrlNet]", "000022").Trim Then
                If StrMyUnitDB(UnitIndex).MyData.DeviceID = "g" Then 'Batterie ist nur bei draufgeschraubten TLoggern vorhanden
                  ' Battery and signal series pass 100 and 110 in place of a probe index.
                  chartSelection.Add(MultiChartControl.ChartType.Battery, UnitIndex, 100, 0)
                End If
              End If

              If LsVOnlineData.Columns(mySelectedInfo(SelCount).Column).Text = INI.ReadLanguageFile("[form.uCtrlNet]", "000023").Trim Then
                If StrMyUnitDB(UnitIndex).MyData.DeviceID = "G" Or StrMyUnitDB(UnitIndex).MyData.DeviceID = "g" Then
                  chartSelection.Add(MultiChartControl.ChartType.Signal, UnitIndex, 110, 0)
                End If
              End If

              If LsVOnlineData.Columns(mySelectedInfo(SelCount).Column).Text = INI.ReadLanguageFile("[form.uCtrlNet]", "000009").Trim Then
                If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.HYGROCLIP Or _
                   StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.SENSIRION Or _
                   StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.ANALOG_HUMI_TEMP Then
                  chartSelection.Add(MultiChartControl.ChartType.Calc, UnitIndex, Probe, 2)
                End If
              End If

              ' Key 000013 charts whatever the cell's probe type measures, choosing the chart type
              ' per type; types not listed add nothing.
              If LsVOnlineData.Columns(mySelectedInfo(SelCount).Column).Text = INI.ReadLanguageFile("[form.uCtrlNet]", "000013").Trim Then
                Select Case StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type
                  Case Command.eProbeType.ANALOG
                    chartSelection.Add(MultiChartControl.ChartType.Analog, UnitIndex, Probe, 0)
                  Case Command.eProbeType.THIRDPARTY, _
                       Command.eProbeType.THIRDPARTY2
                    chartSelection.Add(MultiChartControl.ChartType.Analog, UnitIndex, Probe, 0)
                  Case Command.eProbeType.HYGROCLIP, _
                       Command.eProbeType.NO_PROBE_CONNECTED, _
                       Command.eProbeType.SENSIRION, _
                       Command.eProbeType.ANALOG_HUMI_TEMP, _
                       Command.eProbeType.HYGROCLIP2, _
                       Command.eProbeType.AZHL
                    chartSelection.Add(MultiChartControl.ChartType.Humi, UnitIndex, Probe, 0)
                  Case Command.eProbeType.PRESSURE
                    chartSelection.Add(MultiChartControl.ChartType.Pressure, UnitIndex, Probe, 0)
                  Case Command.eProbeType.LOWDP
                    chartSelection.Add(MultiChartControl.ChartType.DewPoint, UnitIndex, Probe, 0)
                  Case Command.eProbeType.DIGITAL_INPUT
                    chartSelection.Add(MultiChartControl.ChartType.Dig1, UnitIndex, Probe, 0)
                  Case Command.eProbeType.FORMULA_RESULT
                    chartSelection.Add(MultiChartControl.ChartType.Formula, UnitIndex, Probe, 0)
                  Case Command.eProbeType.GP_CO2, Command.eProbeType.GPFG2_CO2
                    chartSelection.Add(MultiChartControl.ChartType.CO2, UnitIndex, Probe, 0)
                  Case Command.eProbeType.AZTL
                    chartSelection.Add(MultiChartControl.ChartType.Temp, UnitIndex, Probe, 0)
                End Select
              End If

              ' Key 000014 charts the second value, index 1, as temperature for the listed types,
              ' or as the second digital series for digital inputs.
              If LsVOnlineData.Columns(mySelectedInfo(SelCount).Column).Text = INI.ReadLanguageFile("[form.uCtrlNet]", "000014").Trim Then
                Select Case StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type
                  Case Command.eProbeType.HYGROCLIP, _
                       Command.eProbeType.NO_PROBE_CONNECTED, _
                       Command.eProbeType.SENSIRION, _
                       Command.eProbeType.PT100, _
                       Command.eProbeType.ANALOG_HUMI_TEMP, _
                       Command.eProbeType.HYGROCLIP2, _
                       Command.eProbeType.LOWDP, _
                       Command.eProbeType.AZHL, _
                       Command.eProbeType.AWTHERM_TEMPSETPOINT
                    chartSelection.Add(MultiChartControl.ChartType.Temp, UnitIndex, Probe, 1)
                  Case Command.eProbeType.DIGITAL_INPUT
                    chartSelection.Add(MultiChartControl.ChartType.Dig2, UnitIndex, Probe, 1)
                End Select
              End If
            End If

            ' Probe indices 7 and 8, which are channels 8 and 9. The digital series always pass
            ' probe 7 with value index 0 or 1, so a selection on either channel in the digital
            ' columns charts channel 8's inputs. This happens only when the unit shows that
            ' channel and its OptionType is not OPTION_NONE or its sUnitID is "A".
            If Probe >= 7 And Probe <= 8 Then
              'Formula
              If LsVOnlineData.Columns(mySelectedInfo(SelCount).Column).Text = INI.ReadLanguageFile("[form.uCtrlNet]", "000016").Trim Then
                If StrUnit(UnitIndex).bSeeFormula Then
                  chartSelection.Add(MultiChartControl.ChartType.Formula, UnitIndex, Probe, 0)
                End If
              End If

              'Open Digital1
              If LsVOnlineData.Columns(mySelectedInfo(SelCount).Column).Text = INI.ReadLanguageFile("[form.uCtrlNet]", "000011").Trim Or _
                 LsVOnlineData.Columns(mySelectedInfo(SelCount).Column).Text = INI.ReadLanguageFile("[form.uCtrlNet]", "000013").Trim Then
                If StrUnit(UnitIndex).bSeeODFormProgNT AndAlso (StrMyUnitDB(UnitIndex).MyData.OptionType <> Command.eOptionType.OPTION_NONE Or StrUnit(UnitIndex).sUnitID = "A") Then
                  chartSelection.Add(MultiChartControl.ChartType.Dig1, UnitIndex, 7, 0)
                End If
              End If

              'Open Digital2
              If LsVOnlineData.Columns(mySelectedInfo(SelCount).Column).Text = INI.ReadLanguageFile("[form.uCtrlNet]", "000012").Trim Or _
                 LsVOnlineData.Columns(mySelectedInfo(SelCount).Column).Text = INI.ReadLanguageFile("[form.uCtrlNet]", "000014").Trim Then
                If StrUnit(UnitIndex).bSeeODFormProgNT AndAlso (StrMyUnitDB(UnitIndex).MyData.OptionType <> Command.eOptionType.OPTION_NONE Or StrUnit(UnitIndex).sUnitID = "A") Then
                  chartSelection.Add(MultiChartControl.ChartType.Dig2, UnitIndex, 7, 1)
                End If
              End If
            End If

            ' Relay rows, probe indices 9 to 14. The chain below moves past hidden relays in
            ' ascending order: probe 9 with relay 1 hidden becomes 10 and is kept if relay 2 is
            ' shown, while a run of hidden relays that reaches 14 with relay 6 hidden adds
            ' nothing.
            If Probe >= 9 And Probe <= 14 Then
              If LsVOnlineData.Columns(mySelectedInfo(SelCount).Column).Text = INI.ReadLanguageFile("[form.uCtrlNet]", "000017").Trim Or _
                 LsVOnlineData.Columns(mySelectedInfo(SelCount).Column).Text = INI.ReadLanguageFile("[form.uCtrlNet]", "000013").Trim Then

                If Probe = 9 And StrUnit(UnitIndex).bSeeRelais1 = False Then Probe = 10
                If Probe = 10 And StrUnit(UnitIndex).bSeeRelais2 = False Then Probe = 11
                If Probe = 11 And StrUnit(UnitIndex).bSeeRelais3 = False Then Probe = 12
                If Probe = 12 And StrUnit(UnitIndex).bSeeRelais4 = False Then Probe = 13
                If Probe = 13 And StrUnit(UnitIndex).bSeeRelais5 = False Then Probe = 14
                If Not (Probe = 14 And StrUnit(UnitIndex).bSeeRelais6 = False) Then
                  chartSelection.Add(MultiChartControl.ChartType.Relais, UnitIndex, Probe, 0)
                End If
              End If
            End If
          End If
        Next

        ' Hands the series collected above to the chart; this only runs when mySelectedInfo
        ' exists.
        multiChart.UpdateSelection(chartSelection)
      End If

      ' Alarm zones are applied on each call, also when nothing is selected.
      If INI.StrViewData.ShowAlarmZone Then
        ShowGroupAlarmZone()
        multiChart.ShowAlarmZones()
      Else
        HideAlarmZone()
        multiChart.HideAlarmZone()
      End If

    Catch ex As Exception
      Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Like ShowGroupAlarmZone, requires an existing chart, as neither checks multiChart for Nothing.
  ''' </summary>
  Public Sub HideAlarmZone()
    multiChart.HideAlarmZone()
  End Sub

  Public Sub ShowGroupAlarmZone()
    multiChart.ShowAlarmZones()
  End Sub

  ''' <summary>
  ''' This function disables the current Net so that it is reinitialized with the
  ''' next invocation of MakeNewNet(...)
  ''' </summary>
  Public Sub InvalidateNet()
    CurrentNet = -1
  End Sub

  ''' <summary>
  ''' This function does the same as InvalidateNet() but with the difference that
  ''' the current net is only invalidated if the GroupID of the current net equals
  ''' the GroupID passed in invalidateID.
  ''' </summary>
  ''' <param name="invalidateID">GroupID of the net to be invalidated</param>
  Public Sub InvalidateNet(ByVal invalidateID As Integer)
    If CurrentNet = invalidateID Then
      InvalidateNet()
    End If
  End Sub

  ''' <summary>
  ''' Builds the list for a group and its subgroups. With monitoring off it hides the panels, drops
  ''' the chart and returns without changing CurrentNet; with monitoring on it makes sure the chart
  ''' exists, then rebuilds only when the group differs from CurrentNet. A rebuild saves the old
  ''' layout, recreates the list view and columns, and adds one row per visible channel of each unit
  ''' in tree order. It then restores the stored selection, fills the cells and initialises the
  ''' other tabs with the group's settings.
  ''' </summary>
  Public Sub MakeNewNet(ByVal newNetGroupID As Integer)
    Try
      If INI.StrHW4Set.bOnlineMonitoring = False Then
        PnlValues.Visible = False
        Splitter_X.Visible = False

        If multiChart IsNot Nothing Then
          multiChart.Dispose()
          multiChart = Nothing
        End If
        Return
      Else
        PnlValues.Visible = True
        Splitter_X.Visible = True
        ' Creates the chart if the chart option was turned on after startup; pikGraphData then
        ' charts whatever mySelectedInfo still holds.
        If multiChart Is Nothing And StrHW4Set.bOnlineViewCart Then
          multiChart = New MultiChartControl
          multiChart.Dock = DockStyle.Fill
          PnlChart.Controls.Add(multiChart)
          UpdateChartSettings()
          pikGraphData()
        End If
      End If

      ' Same group as shown, so the rest is skipped; calling InvalidateNet first forces a full
      ' rebuild.
      If newNetGroupID = CurrentNet Then Return

      CurrentNet = newNetGroupID

      Dim TmpNetCnf As Integer
      Dim txt As String
      Dim IndexNr As Integer
      Dim BackgroundColor As Color

      ' Leaves only the placeholder at index 0, so the first appended row is NetCnf(1).
      ReDim NetCnf(0)

      ' The old list is saved before disposal while NetSettings still refers to the previous
      ' group, so its column widths, positions, selection and tab settings go back to that group's
      ' StrNetz entry.
      If LsVOnlineData IsNot Nothing Then
        SaveLastSetting()
        LsVOnlineData.Dispose()
      End If

      LsVOnlineData = New RoListView()
      LsVOnlineData.View = View.Details
      LsVOnlineData.AllowColumnReorder = True

      ' Finds the first visible field from 1 on. If none is visible, the loop ends with IndexNr
      ' equal to the array length and the test below turns all fields on; it also does so when the
      ' first visible field found is the last one.
      For IndexNr = 1 To StrNetzFild.FildVisible.Length - 1
        If StrNetzFild.FildVisible(IndexNr) Then Exit For
      Next IndexNr

      If IndexNr >= StrNetzFild.FildVisible.Length - 1 Then
        For TmpNetCnf = 1 To StrNetzFild.FildVisible.Length - 1
          StrNetzFild.FildVisible(TmpNetCnf) = True
        Next TmpNetCnf
      End If

      PnlValues.Controls.Clear()
      LsVOnlineData.Clear()
      LsVOnlineData.BorderStyle = Windows.Forms.BorderStyle.None

      PnlValues.Controls.Add(LsVOnlineData)

      LsVOnlineData.Dock = System.Windows.Forms.DockStyle.Fill
      LsVOnlineData.Visible = True
      LsVOnlineData.SmallImageList = ImageListTrv

      ' The icon column "!" always comes first and uses field 15's width, so field 15 is skipped
      ' when the other columns are added.
      LsVOnlineData.Columns.Add("!", StrNetzFild.FildWith(15), HorizontalAlignment.Center)

      ' Adds visible fields in the order of their stored positions: for each position from 1 to
      ' 23, the inner loop finds the field stored there. The header is the language text for key
      ' Format(field, "000000"), for example "000007" for field 7, which is the text pikData and
      ' SaveLastSetting later match.
      For IndexNr = 1 To 23
        For TmpNetCnf = 1 To 23
          txt = Format(TmpNetCnf, "000000")
          If IndexNr = StrNetzFild.FildPos(TmpNetCnf) AndAlso _
              StrNetzFild.FildVisible(TmpNetCnf) And TmpNetCnf <> 15 Then
            LsVOnlineData.Columns.Add(INI.ReadLanguageFile("[form.uCtrlNet]", txt), StrNetzFild.FildWith(TmpNetCnf), System.Windows.Forms.HorizontalAlignment.Center)
          End If
        Next
      Next

      'Not yet checked columns
      For TmpNetCnf = 1 To 23
        ' Visible fields with no stored position, FildPos 0, are appended after the positioned
        ' ones, in field order.
        txt = Format(TmpNetCnf, "000000")
        If StrNetzFild.FildPos(TmpNetCnf) = 0 And StrNetzFild.FildVisible(TmpNetCnf) And TmpNetCnf <> 15 Then
          LsVOnlineData.Columns.Add(INI.ReadLanguageFile("[form.uCtrlNet]", txt), StrNetzFild.FildWith(TmpNetCnf), System.Windows.Forms.HorizontalAlignment.Center)
        End If
      Next


      ' groupIDs holds the group and all of its descendant groups.
      Dim groupIDs As List(Of Integer) = GetSubGroupIDs(newNetGroupID)
      groupIDs.Add(newNetGroupID)

      Dim uIndex As Integer = 0
      For i As Integer = 1 To UBound(StrUnit)
        If groupIDs.Contains(StrUnit(i).UnitGroupID) Then
          uIndex += 1
        End If
      Next

      Dim sortedDevs As List(Of Integer) = New List(Of Integer)
      ' Units come in tree order from GetTreeSortedDevices: subgroups by name, each fully before
      ' the next, then the group's own units by position.
      GetTreeSortedDevices(newNetGroupID, sortedDevs)

      ' Shading flips for each unit so that neighbouring units alternate between White and
      ' WhiteSmoke. A unit that adds no rows flips it back at vp = 16, which keeps the alternation
      ' for the next unit. With units A, B and C where B shows no channel, A gets WhiteSmoke and C
      ' White.
      Dim Shading As Double
      Shading = 1
      For Each u As Integer In sortedDevs
        IndexNr = u

        Dim vp As Integer = 0

        Shading *= -1
        TmpNetCnf = 0

        ' vp walks channels 1 to 15. Each line below steps past its channel when that channel is
        ' hidden, and because the checks run in ascending order, a run of hidden channels is
        ' skipped in one pass: with channels 1 and 2 hidden and 3 shown, vp goes 1, 2, 3 and the
        ' row is for channel 3. Changing vp inside the For is allowed, and Next continues after
        ' the new value.
        For vp = 1 To 15
          'Hygroclip Temp
          If StrUnit(IndexNr).bSeeF1FormProgNT = False And vp = 1 Then vp += 1
          If StrUnit(IndexNr).bSeeF2FormProgNT = False And vp = 2 Then vp += 1
          If StrUnit(IndexNr).bSeeF3FormProgNT = False And vp = 3 Then vp += 1
          If StrUnit(IndexNr).bSeeOF4FormProgNT = False And vp = 4 Then vp += 1
          If StrUnit(IndexNr).bSeeOF5FormProgNT = False And vp = 5 Then vp += 1
          If StrUnit(IndexNr).bSeeOF6FormProgNT = False And vp = 6 Then vp += 1
          If StrUnit(IndexNr).bSeeOF7FormProgNT = False And vp = 7 Then vp += 1
          If StrUnit(IndexNr).bSeeODFormProgNT = False And vp = 8 Then vp += 1
          If StrUnit(IndexNr).bSeeFormula = False And vp = 9 Then vp += 1
          If StrUnit(IndexNr).bSeeRelais1 = False And vp = 10 Then vp += 1
          If StrUnit(IndexNr).bSeeRelais2 = False And vp = 11 Then vp += 1
          If StrUnit(IndexNr).bSeeRelais3 = False And vp = 12 Then vp += 1
          If StrUnit(IndexNr).bSeeRelais4 = False And vp = 13 Then vp += 1
          If StrUnit(IndexNr).bSeeRelais5 = False And vp = 14 Then vp += 1
          If StrUnit(IndexNr).bSeeRelais6 = False And vp = 15 Then vp += 1

          ' vp reaches 16 only when channel 15, together with any hidden run before it, is
          ' skipped, leaving no further channel for this unit.
          If vp = 16 Then
            If TmpNetCnf = 0 Then
              Shading *= -1
            End If
            Exit For
          End If

          ' Appends one NetCnf entry per row; its index minus one is the row index.
          TmpNetCnf = UBound(NetCnf)
          TmpNetCnf += 1
          ReDim Preserve NetCnf(TmpNetCnf)
          NetCnf(TmpNetCnf).sUnitSnr = Strings.Trim(StrUnit(IndexNr).sUnitSerialNumber)
          ' Serials shorter than ten characters are left-padded with zeros, so "12345" becomes
          ' "0000012345". pikData relies on serial changes between neighbouring entries to find
          ' each unit's first row.
          If NetCnf(TmpNetCnf).sUnitSnr.Length < 10 Then NetCnf(TmpNetCnf).sUnitSnr = NetCnf(TmpNetCnf).sUnitSnr.PadLeft(10, "0"c)
          NetCnf(TmpNetCnf).iunitProbNr = vp
          NetCnf(TmpNetCnf).sUnitName = StrUnit(IndexNr).sUnitsName
          NetCnf(TmpNetCnf).imeIndex = IndexNr
          NetCnf(TmpNetCnf).meAdress = CStr(StrUnit(IndexNr).byUnitAddress)
          ' The row's initial image index is the unit's position in sortedDevs, and the icon code
          ' below and UpdateMonitoringInfo overwrite it. Tag keeps the row's index at creation.
          Dim newItem As ListViewItem = LsVOnlineData.Items.Add("", sortedDevs.IndexOf(u))
          newItem.Tag = newItem.Index


          If Shading = 1 Then
            BackgroundColor = Color.White
          Else
            BackgroundColor = Color.WhiteSmoke
          End If
          ' Per-subitem BackColor only takes effect while UseItemStyleForSubItems is False.
          newItem.UseItemStyleForSubItems = False

          newItem.SubItems(0).BackColor = BackgroundColor
          newItem.UseItemStyleForSubItems = False

          ' Adds 22 subitems, giving 23 cells per row: the "!" column plus fields 1 to 23 without
          ' 15, which is the most columns MakeNewNet can add. pikData can therefore index SubItems
          ' by any column index.
          newItem.SubItems.Add("")
          newItem.SubItems(1).BackColor = BackgroundColor
          newItem.SubItems.Add("")
          newItem.SubItems(2).BackColor = BackgroundColor
          newItem.SubItems.Add("")
          newItem.SubItems(3).BackColor = BackgroundColor
          newItem.SubItems.Add("")
          newItem.SubItems(4).BackColor = BackgroundColor
          newItem.SubItems.Add("")
          newItem.SubItems(5).BackColor = BackgroundColor
          newItem.SubItems.Add("")
          newItem.SubItems(6).BackColor = BackgroundColor
          newItem.SubItems.Add("")
          newItem.SubItems(7).BackColor = BackgroundColor
          newItem.SubItems.Add("")
          newItem.SubItems(8).BackColor = BackgroundColor
          newItem.SubItems.Add("")
          newItem.SubItems(9).BackColor = BackgroundColor
          newItem.SubItems.Add("")
          newItem.SubItems(10).BackColor = BackgroundColor
          newItem.SubItems.Add("")
          newItem.SubItems(11).BackColor = BackgroundColor
          newItem.SubItems.Add("")
          newItem.SubItems(12).BackColor = BackgroundColor
          newItem.SubItems.Add("")
          newItem.SubItems(13).BackColor = BackgroundColor
          newItem.SubItems.Add("")
          newItem.SubItems(14).BackColor = BackgroundColor
          newItem.SubItems.Add("")
          newItem.SubItems(15).BackColor = BackgroundColor
          newItem.SubItems.Add("")
          newItem.SubItems(16).BackColor = BackgroundColor
          newItem.SubItems.Add("")
          newItem.SubItems(17).BackColor = BackgroundColor
          newItem.SubItems.Add("")
          newItem.SubItems(18).BackColor = BackgroundColor
          newItem.SubItems.Add("")
          newItem.SubItems(19).BackColor = BackgroundColor
          newItem.SubItems.Add("")
          newItem.SubItems(20).BackColor = BackgroundColor
          newItem.SubItems.Add("")
          newItem.SubItems(21).BackColor = BackgroundColor
          newItem.SubItems.Add("")
          newItem.SubItems(22).BackColor = BackgroundColor
          ' Sets the row icon from the channel's record setting: image 0 when recording is
          ' activated for channel x + 1 and that probe is visible, image 3 when it is not
          ' activated. The new row is Items(TmpNetCnf - 1) because row r pairs with NetCnf(r + 1).
          For x As Integer = 0 To StrUnit(IndexNr).RecordSettings.Count - 1
            If StrUnit(IndexNr).ProbeVisible(x) And vp = x + 1 Then
              If StrUnit(IndexNr).RecordSettings(x).Activated Then
                LsVOnlineData.Items(TmpNetCnf - 1).ImageIndex = 0
              Else
                LsVOnlineData.Items(TmpNetCnf - 1).ImageIndex = 3
              End If
            End If
          Next

          ' Relay rows always get image 3.
          If vp > 9 Then
            LsVOnlineData.Items(TmpNetCnf - 1).ImageIndex = 3
          End If
        Next
      Next

      Me.Show()
      ' Records the group just built.
      meActuallyNet = newNetGroupID

      ' Finds the group's settings by ID; if none matches, NetSettings keeps the previous group's
      ' value.
      For Each netGroup As StrNetzGroupHW4 In StrNetz
        If netGroup.iNetzGroup = newNetGroupID Then
          NetSettings = netGroup
          Exit For
        End If
      Next

      'Set selected items
      SetSelectedListViewItems(NetSettings.SelectedItems)

      ' Restoring the selection above already ran pikGraphData; the cells are filled now and the
      ' chart is redrawn after them.
      pikData()

      'Graphen aktuallisieren
      UpdateChart()

      ' The other tabs get the same group settings and unit arrays. Each one becomes read-only
      ' when the program is read-only or the user lacks the matching right.
      UCtrlGroupAdjust1.InitGroupAdjust(NetSettings, StrUnit, StrMyUnitDB)
      UCtrlGroupAdjust1.ReadOnlyMode = (INI.ReadOnlyMode = True) Or Var.meRight(Var.eUserRights.Adjust) = False

      UCtrlRoomLayout1.InitRoomLayout(NetSettings, StrUnit, StrMyUnitDB)
      UCtrlRoomLayout1.ReadOnlyMode = (INI.ReadOnlyMode = True) Or Var.meRight(Var.eUserRights.OpenOptions) = False

      ' The Aw control follows only the global read-only mode; no user right is checked for it.
      UCtrlAw1.Init(NetSettings, StrUnit, StrMyUnitDB)
      UCtrlAw1.ReadOnlyMode = INI.ReadOnlyMode

      UCtrlLogConfig1.InitLoggConfig(NetSettings, StrUnit, StrMyUnitDB)
      UCtrlLogConfig1.ReadOnlyMode = (INI.ReadOnlyMode = True) Or Var.meRight(Var.eUserRights.OnlineLogging) = False

      ' The row-select column sets depend on the field positions just used, so they are rebuilt
      ' last.
      UpdateFullSelectRows()
    Catch ex As Exception
      Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Tells the list which columns act on whole rows: fields 1 to 6 and 18 go to
  ''' SetRowSelectColumns, and fields 7 to 23 other than 15 and 18 go to SetRowSelectFullColumns,
  ''' each only if visible. FildPos - 1 turns the stored 1-based position into the 0-based value
  ''' passed on, so a field at position 4 gives 3. An empty set is passed as Nothing.
  ''' </summary>
  Public Sub UpdateFullSelectRows()
    'Create Array of vertical selectable columns
    Dim array As New List(Of Integer)
    For i As Integer = 1 To 6
      If StrNetzFild.FildVisible(i) Then
        array.Add(StrNetzFild.FildPos(i) - 1)
      End If
    Next
    If StrNetzFild.FildVisible(18) Then
      array.Add(StrNetzFild.FildPos(18) - 1)
    End If

    If array.Count > 0 Then
      LsVOnlineData.SetRowSelectColumns(array.ToArray)
    Else
      LsVOnlineData.SetRowSelectColumns(Nothing)
    End If

    'Create array of selectable columns
    Dim fullSelectArray As New List(Of Integer)
    For i As Integer = 7 To 23
      Select Case i
        Case 15, 18 'Platz für die anderen Felder freimachee
        Case Else
          If StrNetzFild.FildVisible(i) Then
            fullSelectArray.Add(StrNetzFild.FildPos(i) - 1)
          End If
      End Select
    Next
    If fullSelectArray.Count > 0 Then
      LsVOnlineData.SetRowSelectFullColumns(fullSelectArray)
    Else
      LsVOnlineData.SetRowSelectFullColumns(Nothing)
    End If
  End Sub

  ''' <summary>
  ''' Restores a selection saved by SaveSelectedListViewItems. Each entry encodes column + row × 64;
  ''' e.g. column 5 in row 3 is 197, and 197 Mod 64 = 5, 197 \ 64 = 3. The locals Row and Column hold
  ''' them in the order of SelectItem's parameters (column, row).
  ''' </summary>
  Private Sub SetSelectedListViewItems(ByVal configString As String)
    If configString IsNot Nothing Then
      Dim devices As String() = configString.Split(";"c)

      Dim Column As Integer
      Dim Row As Integer

      For Each Coord As String In devices
        ' Skips empty parts, such as the one after the trailing ";" written by
        ' SaveSelectedListViewItems; Val reads the leading number of each part.
        If Coord > "" Then
          Row = CInt(Val(Coord) Mod 64)
          Column = CInt(Val(Coord) \ 64)
          LsVOnlineData.SelectItem(Row, Column)
        End If
      Next
    End If

    ' Reads back the selection the list actually holds, so mySelectedInfo matches it before
    ' charting.
    LsVOnlineData.GetSelectedArray(mySelectedInfo)

    pikGraphData()
  End Sub

  ''' <summary>
  ''' Joins the current selection as Row × 64 + Column entries, each followed by ";", so row 2,
  ''' column 5 gives "133;". The list has at most 23 columns, so Column stays below 64 and each
  ''' entry decodes to one cell. tmp starts as Nothing, which VB concatenation treats as empty; when
  ''' the selection array is empty, the function returns Nothing, which SetSelectedListViewItems
  ''' skips.
  ''' </summary>
  Private Function SaveSelectedListViewItems() As String
    Dim tmp As String

    LsVOnlineData.GetSelectedArray(mySelectedInfo)

    For Each Selection As RoListView.tsSelectedInfo In mySelectedInfo
      tmp += Format(Selection.Row * 64 + Selection.Column, "0") & ";"
    Next

    Return tmp
  End Function

  ''' <summary>
  ''' Writes the current list layout back to StrNetzFild and the group's tab settings back to
  ''' StrNetz. It must run before the list view is disposed, which is why MakeNewNet calls it first.
  ''' </summary>
  Public Sub SaveLastSetting()
    Dim ptsh As Integer
    Dim Item As Integer
    Dim ColPos() As Integer = Nothing

    Dim others As String
    Dim kk As Integer

    Dim ClNam As String
    Dim ColCount As Integer

    Try


      If LsVOnlineData Is Nothing Then
        Return
      End If

      If LsVOnlineData.Columns.Count >= 1 Then

        ' Each column's width is stored under the field whose language text matches its header,
        ' and the "!" column's width under field 15. A width of 0 is first set to 10 on the column
        ' itself and then stored.
        For Item = 0 To LsVOnlineData.Columns.Count - 1
          If LsVOnlineData.Columns(Item) Is Nothing = False Then
            For ptsh = 1 To 23
              others = Format(ptsh, "000000")
              If LsVOnlineData.Columns(Item).Text.Trim = INI.ReadLanguageFile("[form.uCtrlNet]", others).Trim Then

                If LsVOnlineData.Columns(Item).Width = 0 Then
                  LsVOnlineData.Columns(Item).Width = 10
                End If

                StrNetzFild.FildWith(ptsh) = LsVOnlineData.Columns(Item).Width
              End If

              If LsVOnlineData.Columns(Item).Text.Trim = "!" Then

                If LsVOnlineData.Columns(Item).Width = 0 Then
                  LsVOnlineData.Columns(Item).Width = 10
                End If

                StrNetzFild.FildWith(15) = LsVOnlineData.Columns(Item).Width
              End If
            Next
          End If
        Next

        LsVOnlineData.GetColumnPos(ColPos)

        Dim ColumnPositions As Integer() = Nothing

        LsVOnlineData.GetColumnPos(ColumnPositions)

        For kk = 1 To 23
          If ColumnPositions(kk - 1) <> StrNetzFild.FildPos(kk) Then
            Exit For
          End If
        Next

        ColCount = LsVOnlineData.Columns.Count

        ' For each column whose header equals the language text for field key kk, FildPos(kk)
        ' becomes that column's entry from GetColumnPos plus one, the 1-based position MakeNewNet
        ' orders by, and FildWith(kk) becomes its width.
        For visibleColumn As Integer = 1 To ColCount
          ClNam = (LsVOnlineData.Columns(visibleColumn - 1).Text)
          For kk = 1 To 23
            others = Format(kk, "000000")
            If ClNam = INI.ReadLanguageFile("[form.uCtrlNet]", others) Then
              StrNetzFild.FildPos(kk) = ColumnPositions(visibleColumn - 1) + 1
              StrNetzFild.FildWith(kk) = LsVOnlineData.Columns(visibleColumn - 1).Width
            End If
          Next
        Next
      End If

      'Speichert Settings für GroupAdjust
      For z As Integer = 1 To UBound(StrNetz)
        If StrNetz(z).iNetzGroup = NetSettings.iNetzGroup Then
          StrNetz(z).GroupAdjust = UCtrlGroupAdjust1.GetConfigString()

          'Speichert die Auswahl der selektierten Geräte
          StrNetz(z).SelectedItems = SaveSelectedListViewItems()
          Exit For
        End If
      Next

      'Save Settings for UCtrlRoomLayout
      For z As Integer = 1 To UBound(StrNetz)
        If UCtrlRoomLayout1.GroupID = StrNetz(z).iNetzGroup Then
          StrNetz(z).ImageFileName = UCtrlRoomLayout1.ImageFileName
          If UCtrlRoomLayout1.TextLabels.Count >= 0 Then
            ReDim StrNetz(z).TextLabels(UCtrlRoomLayout1.TextLabels.Count - 1)
            For x As Integer = 0 To UCtrlRoomLayout1.TextLabels.Count - 1
              StrNetz(z).TextLabels(x) = UCtrlRoomLayout1.TextLabels(x).ConfigString
            Next
          End If

        End If
      Next
    Catch ex As Exception
      Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  Public Sub MakeResize(ByVal Xsize As Size)
    ' A failure while resizing is logged instead of reaching the caller.
    Try
      Me.Size = Xsize
    Catch ex As Exception
      Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  Private Sub Splitter_X_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles Splitter_X.SplitterMoved
    ' Stores the panel size whenever the splitter moves: the height goes in iSplitter_uCtrlNet_X
    ' and the width in iSplitter_uCtrlNet_Y, and set_uCtrlNet reads them back crosswise.
    Try
      INI.StrHW4Set.iSplitter_uCtrlNet_X = PnlValues.Size.Height
      INI.StrHW4Set.iSplitter_uCtrlNet_Y = PnlValues.Size.Width
      Me.Refresh()
    Catch ex As Exception
      Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  Private Sub SelectLSOnlineData(ByVal controllPressed As Boolean) Handles LsVOnlineData.SelectionChanged
    ' Each selection change re-reads the selected cells and rebuilds the chart series.
    Try
      LsVOnlineData.GetSelectedArray(mySelectedInfo)
      pikGraphData()
    Catch ex As Exception
      Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Writes a probe's first value into one cell. An unavailable unit gets "---" and returns before
  ''' the colour step, leaving the cell's background as it was. A missing probe or an invalid status
  ''' gives "---" and NOT_VISIBLE an empty cell. A valid value is shown with unit and trend, except
  ''' on channel 8 and for digital inputs, which show a whole number without unit, so 1.0 shows as
  ''' "1". The background then follows Value1Status.AlertStatus.
  ''' </summary>
  Private Sub ShowValue1(ByVal UnitIndex As Integer, ByVal Probe As Integer, ByVal ItemNr As Integer, ByVal SubItem As Integer)
    Try

      If StrUnit(UnitIndex).bAvailable = False Then
        LsVOnlineData.Items(ItemNr).SubItems(SubItem).Text = "---"
        Exit Sub
      End If
      If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type <> Command.eProbeType.NO_PROBE_CONNECTED Then
        If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Value1Status.Value = Command.eValueStatus.VALID Then
          Dim Wert As Single
          Dim Einheit As String
          Dim Trend As String = ""
          Wert = StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Value1
          Einheit = StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Value1Unit
          Trend = GetTend(UnitIndex, Probe, 0)
          If (Probe = 7) Or (StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type = Command.eProbeType.DIGITAL_INPUT) Then
            LsVOnlineData.Items(ItemNr).SubItems(SubItem).Text = Format(Wert, "0")
          Else
            LsVOnlineData.Items(ItemNr).SubItems(SubItem).Text = AutoFormat(Wert) & Einheit & Trend
          End If
        ElseIf StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Value1Status.Value = Command.eValueStatus.NOT_VISIBLE Then
          LsVOnlineData.Items(ItemNr).SubItems(SubItem).Text = ""
        Else
          LsVOnlineData.Items(ItemNr).SubItems(SubItem).Text = "---"
        End If
      Else
        LsVOnlineData.Items(ItemNr).SubItems(SubItem).Text = "---"
      End If

      LsVOnlineData.SetBackgroundColor(StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Value1Status.AlertStatus, LsVOnlineData.Items(ItemNr), SubItem)
    Catch ex As Exception
      Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Same steps as ShowValue1 for the second value, but only channel 8, probe index 7, is shown as
  ''' a whole number; digital inputs are formatted with unit and trend here.
  ''' </summary>
  Private Sub ShowValue2(ByVal UnitIndex As Integer, ByVal Probe As Integer, ByVal ItemNr As Integer, ByVal SubItem As Integer)
    Try
      If StrUnit(UnitIndex).bAvailable = False Then
        LsVOnlineData.Items(ItemNr).SubItems(SubItem).Text = "---"
        Exit Sub
      End If
      If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type <> Command.eProbeType.NO_PROBE_CONNECTED Then
        If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Value2Status.Value = Command.eValueStatus.VALID Then
          Dim Wert As Single
          Dim Einheit As String
          Dim Trend As String = ""
          Wert = StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Value2
          Einheit = StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Value2Unit
          Trend = GetTend(UnitIndex, Probe, 1)
          If (Probe = 7) Then
            LsVOnlineData.Items(ItemNr).SubItems(SubItem).Text = Format(Wert, "0")
          Else
            LsVOnlineData.Items(ItemNr).SubItems(SubItem).Text = AutoFormat(Wert) & Einheit & Trend
          End If
        ElseIf StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Value2Status.Value = Command.eValueStatus.NOT_VISIBLE Then
          LsVOnlineData.Items(ItemNr).SubItems(SubItem).Text = ""
        Else
          LsVOnlineData.Items(ItemNr).SubItems(SubItem).Text = "---"
        End If
      Else
        LsVOnlineData.Items(ItemNr).SubItems(SubItem).Text = "---"
      End If

      LsVOnlineData.SetBackgroundColor(StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Value2Status.AlertStatus, LsVOnlineData.Items(ItemNr), SubItem)
    Catch ex As Exception
      Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Shows the calculated value with unit and trend. NOT_UPDATED is accepted like VALID, so the
  ''' last calculated value stays visible, and there is no whole-number case.
  ''' </summary>
  Private Sub ShowCalc(ByVal UnitIndex As Integer, ByVal Probe As Integer, ByVal ItemNr As Integer, ByVal SubItem As Integer)
    Try
      If StrUnit(UnitIndex).bAvailable = False Then
        LsVOnlineData.Items(ItemNr).SubItems(SubItem).Text = "---"
        Exit Sub
      End If
      If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).Type <> Command.eProbeType.NO_PROBE_CONNECTED Then
        If StrMyUnitDB(UnitIndex).MyData.Probe(Probe).CalcStatus.Value = Command.eValueStatus.VALID Or _
            StrMyUnitDB(UnitIndex).MyData.Probe(Probe).CalcStatus.Value = Command.eValueStatus.NOT_UPDATED Then
          Dim Wert As Single
          Dim Einheit As String
          Dim Trend As String = ""
          Wert = StrMyUnitDB(UnitIndex).MyData.Probe(Probe).CalcValue
          Einheit = StrMyUnitDB(UnitIndex).MyData.Probe(Probe).CalcUnit
          Trend = GetTend(UnitIndex, Probe, 2)
          LsVOnlineData.Items(ItemNr).SubItems(SubItem).Text = AutoFormat(Wert) & Einheit & Trend
        ElseIf StrMyUnitDB(UnitIndex).MyData.Probe(Probe).CalcStatus.Value = Command.eValueStatus.NOT_VISIBLE Then
          LsVOnlineData.Items(ItemNr).SubItems(SubItem).Text = ""
        Else
          LsVOnlineData.Items(ItemNr).SubItems(SubItem).Text = "---"
        End If
      Else
        LsVOnlineData.Items(ItemNr).SubItems(SubItem).Text = "---"
      End If

      LsVOnlineData.SetBackgroundColor(StrMyUnitDB(UnitIndex).MyData.Probe(Probe).CalcStatus.AlertStatus, LsVOnlineData.Items(ItemNr), SubItem)
    Catch ex As Exception
      Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' RelaisNr is zero-based, channel minus 10. The relay's value is shown as a whole number and the
  ''' cell is coloured from its AlarmStatus; a missing or too short relay array gives "---" and
  ''' leaves the colour unchanged.
  ''' </summary>
  Private Sub ShowRelais(ByVal UnitIndex As Integer, _
                         ByVal RelaisNr As Integer, _
                         ByVal ItemNr As Integer, _
                         ByVal SubItem As Integer)
    Try
      If StrUnit(UnitIndex).bAvailable = False Then
        LsVOnlineData.Items(ItemNr).SubItems(SubItem).Text = "---"
        Exit Sub
      End If


      If StrMyUnitDB(UnitIndex).MyData.Relais IsNot Nothing Then
        If StrMyUnitDB(UnitIndex).MyData.Relais.Length > RelaisNr Then
          Dim Wert As Integer
          Wert = StrMyUnitDB(UnitIndex).MyData.Relais(RelaisNr).Value
          LsVOnlineData.Items(ItemNr).SubItems(SubItem).Text = Format(Wert, "0")
          LsVOnlineData.SetBackgroundColor(StrMyUnitDB(UnitIndex).MyData.Relais(RelaisNr).AlarmStatus, LsVOnlineData.Items(ItemNr), SubItem)
        Else
          LsVOnlineData.Items(ItemNr).SubItems(SubItem).Text = "---"
        End If
      Else
        LsVOnlineData.Items(ItemNr).SubItems(SubItem).Text = "---"
      End If

    Catch ex As Exception
      Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Chooses the number of decimals by magnitude. Above 99999.94999 none are shown, so 123456.7
  ''' gives "123457", and above 9999.94999 one, so 12345.67 gives "12345.7" and 9999.96 gives
  ''' "10000.0". Above 0.999499 two are shown, so 23.456 gives "23.46", above 0.0009499 four, so 0.5
  ''' gives "0.5000", and below that five, so 0.0001234 gives "0.00012" and 0 gives "0.00000". The
  ''' sign is kept because only the tests use Math.Abs.
  ''' </summary>
  Private Function AutoFormat(ByVal Value As Single) As String
    Try
      If Math.Abs(Value) > 99999.94999 Then
        AutoFormat = Format(Value, "0")
      ElseIf (Math.Abs(Value) <= 99999.94999) And (Math.Abs(Value) > 9999.94999) Then
        AutoFormat = Format(Value, "0.0")
      ElseIf (Math.Abs(Value) <= 9999.94999) And (Math.Abs(Value) > 0.999499) Then
        AutoFormat = Format(Value, "0.00")
      ElseIf (Math.Abs(Value) <= 0.999499) And (Math.Abs(Value) > 0.0009499) Then
        AutoFormat = Format(Value, "0.0000")
      Else
        AutoFormat = Format(Value, "0.00000")
      End If
    Catch ex As Exception
      Event_Logg(ex.Message, ex.StackTrace)
      AutoFormat = ""
    End Try
  End Function

  Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabControl1.SelectedIndexChanged
    'Ziw Hbw setup neu ausfüllen, falls es vorher mit andere Daten gefüllt war (Reinit)
    If (TabControl1.SelectedTab Is TabPage4) Then
      ' Rebuilding the log configuration on each visit to TabPage4 uses the NetSettings of the
      ' group currently built, with the same read-only rule as in MakeNewNet.
      UCtrlLogConfig1.InitLoggConfig(NetSettings, StrUnit, StrMyUnitDB)
      UCtrlLogConfig1.ReadOnlyMode = (INI.ReadOnlyMode = True) Or Var.meRight(Var.eUserRights.OnlineLogging) = False
    End If
  End Sub


  ''' <summary>
  ''' Collects the IDs of all groups below topGroupId, depth first, so each child is followed by its
  ''' own descendants. The parent links in StrNetz must form a tree, because a cycle would recurse
  ''' until the stack overflows. Index 0 of StrNetz is not examined.
  ''' </summary>
  Private Function GetSubGroupIDs(ByVal topGroupId As Integer) As List(Of Integer)
    Dim subGroupIDs As New List(Of Integer)

    For i As Integer = 1 To UBound(StrNetz)
      If StrNetz(i).ParentGroupID = topGroupId Then
        subGroupIDs.Add(StrNetz(i).iNetzGroup)
        subGroupIDs.AddRange(GetSubGroupIDs(StrNetz(i).iNetzGroup))
      End If
    Next

    Return subGroupIDs
  End Function

  ''' <summary>
  ''' Opens the recording of a row's channel when its icon is double-clicked. The row maps to
  ''' NetCnf(row + 1), and if that channel is logging, its SaveDirectory and FileName joined with
  ''' "\" name the file. An existing file whose name ends in XLS or LOG, compared in upper case,
  ''' opens in a new frmViewData2; other endings do nothing.
  ''' </summary>
  Private Sub IconSelected(ByVal row As Integer) Handles LsVOnlineData.IconDoubleClicked
    Try
      If NetCnf Is Nothing OrElse NetCnf.Length < row + 1 Then Exit Sub
      Dim UnitIndex As Integer = NetCnf(row + 1).imeIndex
      Dim Probe As Integer = NetCnf(row + 1).iunitProbNr - 1

      If StrUnit(UnitIndex).ProbeIsLogging(Probe) Then
        Dim FileName As String
        FileName = StrUnit(UnitIndex).RecordSettings(Probe).SaveDirectory + "\"
        FileName = FileName + StrUnit(UnitIndex).RecordSettings(Probe).FileName

        If FileName <> "" AndAlso IO.File.Exists(FileName) Then
          If FileName.ToUpper.EndsWith("XLS") Then

            Dim f As New frmViewData2
            f.Show()
            f.LoadFiles(New String() {FileName})
          ElseIf FileName.ToUpper.EndsWith("LOG") Then
            Dim f As New frmViewData2
            f.Show()
            f.LoadFiles(New String() {FileName})
          End If
        End If
      End If

    Catch ex As Exception
      Event_Logg(ex)
    End Try
  End Sub

  ''' <summary>
  ''' Appends units to devs in display order: first the subgroups directly below groupId sorted by
  ''' name, each expanded fully before the next, then this group's own units sorted by iUnitPos. For
  ''' a group with subgroups B and A and own units at positions 2 and 1, the result is A's units,
  ''' B's units, then the unit at position 1 and the one at position 2. It reads only StrNetz and
  ''' StrUnit.
  ''' </summary>
  Public Shared Sub GetTreeSortedDevices(ByVal groupId As Integer, ByRef devs As List(Of Integer))
    ' Sort groups directly below this one
    Dim sortedGroups As New SortedList(Of String, Integer)

    For i As Integer = 1 To UBound(StrNetz)
      If StrNetz(i).ParentGroupID = groupId Then
        ' The array index is appended at five digits to make keys unique, because SortedList.Add
        ' throws on a duplicate key. For example, two groups named "Hall" at indices 3 and 7 give
        ' "Hall00003" and "Hall00007".
        sortedGroups.Add(StrNetz(i).sNetzName & Format(i, "00000"), StrNetz(i).iNetzGroup)
      End If
    Next

    ' Iterate through childs and call GetTreeSortedDevices(...) recursive
    For Each ID As Integer In sortedGroups.Values
      GetTreeSortedDevices(ID, devs)
    Next

    ' Sort devices of the current group
    Dim sortedDevs As New SortedList(Of Integer, Integer)

    For i As Integer = 1 To UBound(StrUnit)
      If StrUnit(i).UnitGroupID = groupId Then
        ' Two units of the same group with equal iUnitPos make Add throw ArgumentException; in
        ' MakeNewNet this ends the rebuild in its logged handler.
        sortedDevs.Add(StrUnit(i).iUnitPos, i)
      End If
    Next

    For Each u As Integer In sortedDevs.Values
      devs.Add(u)
    Next
  End Sub

End Class
