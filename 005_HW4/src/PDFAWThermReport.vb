' Builds a PDF report of a humidity/temperature measurement run with MigraDoc. CreateTo lays out
' one section in a fixed order: logo, header information, two ZedGraph charts, one block per
' measured point, then a footer. It renders, applies PDF permissions and saves. The charts are
' drawn off-screen and written as JPEG temp files whose paths collect in _TempImages; CreateTo
' deletes them only after saving. ReportData and ReportEntry are plain holders for the names, time
' series and per-point values that the writer methods read.
Imports MigraDocCore
Imports MigraDocCore.Rendering
Imports MigraDocCore.DocumentObjectModel
Imports MigraDocCore.DocumentObjectModel.Styles
Imports System.IO
Imports System.Drawing
Imports ZedGraph
Imports System.Windows

Public Class PDFAWThermReport 

#Region "PrivateMembmers"

    ''' <summary>
    ''' Assigned once by the constructor. The Write methods read it, and CreateZedGraph reads its
    ''' Entries to place the point markers on both charts.
    ''' </summary>
    Private _Data As ReportData
    ''' <summary>
    ''' Ninety underscores, used as a text separator line between report blocks.
    ''' </summary>
    Private Shared ReadOnly LINE As String = "".PadRight(90, "_"c)
    ''' <summary>
    ''' Chart image files written to the temp folder for the current report, removed after saving.
    ''' </summary>
    Private _TempImages As New List(Of String)

#End Region

#Region "Construction/destruction"

    ''' <summary>
    ''' Stores the data without copying or checking it, so the lists must be filled before CreateTo
    ''' is called.
    ''' </summary>
    Public Sub New(ByVal data As ReportData)
        _Data = data
    End Sub

#End Region


    ''' <summary>
    ''' The order matters: the content must be complete before RenderDocument. Security settings are
    ''' applied to the rendered PdfDocument and must be set before Save. Temp chart images are
    ''' deleted only after Save, so they still exist while rendering reads them.
    ''' </summary>
    Public Sub CreateTo(ByVal savePath As String)
        Dim doc As Document = New Document()
        doc.DefaultPageSetup.Orientation = Orientation.Portrait

        ' Arial Unicode MS is used only when the setting is on and the font is installed;
        ' otherwise the Normal style keeps its default font.
        If IniFile.StrHW4Set.PDFUseArialUniCodeMS Then
            If Tools.IsFontInstalled("Arial Unicode MS") Then
                doc.Styles("Normal").Font.Name = "Arial Unicode MS"
            End If
        End If

        Dim sec As Section = doc.AddSection()

        ' The logo is cached under a fixed name in the temp folder and written from resources only
        ' when missing, so an existing file with that name is reused as is.
        Dim logo As String = Path.Combine(Path.GetTempPath(), "ragawreportlogo.jpg")
        If (Not File.Exists(logo)) Then
            My.Resources.AW_Report_Header.Save(logo)
        End If

        Dim i As Shapes.Image = sec.AddImage(ReportImage.FromFile(logo))
        i.LockAspectRatio = True

        ' Width is page width minus both margins, so the logo spans the full text width; with
        ' LockAspectRatio the height follows.
        i.Width = sec.Document.DefaultPageSetup.PageWidth.Point - (sec.Document.DefaultPageSetup.LeftMargin.Point + sec.Document.DefaultPageSetup.RightMargin.Point)

        WriteInformation(sec)
        WriteChart(sec)
        WritePoints(sec)
        WriteFooter(sec)

        ' The True argument selects Unicode text encoding in the renderer.
        Dim renderer As New PdfDocumentRenderer(True)
        renderer.Document = doc
        renderer.RenderDocument()

        ' These permission flags take effect together with the owner password set on the next
        ' line.
        renderer.PdfDocument.SecuritySettings.PermitAssembleDocument = False
        renderer.PdfDocument.SecuritySettings.PermitModifyDocument = False
        renderer.PdfDocument.SecuritySettings.PermitAnnotations = False

        renderer.PdfDocument.SecuritySettings.OwnerPassword = IniFile.StrLiscense.lLiscenseKey.ToString()
        renderer.PdfDocument.Save(savePath)
        ' Only IOException is swallowed, so an undeletable file stays in the temp folder; any
        ' other exception propagates out of CreateTo.
        For Each tmp As String In _TempImages
            Try
                File.Delete(tmp)
            Catch ex As IOException
            End Try
        Next
        ' Clearing lets a second CreateTo call on the same instance start with an empty list.
        _TempImages.Clear()
        doc = Nothing
    End Sub

    ''' <summary>
    ''' Writes the header block: name and serial, then batch, product and comment, each as a
    ''' localized label plus value. The date and time come from the clock at generation time, not
    ''' from the measurement.
    ''' </summary>
    Private Sub WriteInformation(ByVal sec As Section)
        sec.AddParagraph("")
        sec.AddParagraph(Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000602") & ": " & _Data.Name)
        sec.AddParagraph(Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000603") & ": " & _Data.Serial)
        sec.AddParagraph("")
        sec.AddParagraph(String.Format("{0}: {1}", Var.INI.ReadLanguageFile("[uctrlAwAwTherm]", "000100"), _Data.Batch))
        sec.AddParagraph(String.Format("{0}: {1}", Var.INI.ReadLanguageFile("[uctrlAwAwTherm]", "000101"), _Data.Product))
        sec.AddParagraph(String.Format("{0}: {1}", Var.INI.ReadLanguageFile("[uctrlAwAwTherm]", "000102"), _Data.Comment))
        sec.AddParagraph("")
        'Project:
        sec.AddParagraph(Var.INI.ReadLanguageFile("[form.Option.protocol]", "000011").Trim() & " " & System.DateTime.Now.ToLongDateString)
        'Date:
        sec.AddParagraph(Var.INI.ReadLanguageFile("[form.Option.protocol]", "000012").Trim() & " " & System.DateTime.Now.ToLongTimeString())
        sec.AddParagraph(LINE)
    End Sub

    ''' <summary>
    ''' Both charts get the same size, derived from the printable area. Worked example: printable
    ''' height 698 pt, top margin 72 pt and header distance 36 pt give HeaderOffset 36. The image
    ''' height is then 698 / 3 - 36 ≈ 196.7 pt. A printable width of 453 pt gives an image width of
    ''' 362.4 pt.
    ''' </summary>
    Private Sub WriteChart(ByVal sec As Section)
        Dim availHeignt As Double = sec.Document.DefaultPageSetup.PageHeight.Point - sec.Document.DefaultPageSetup.TopMargin.Point - sec.Document.DefaultPageSetup.BottomMargin.Point
        Dim availWidth As Double = sec.Document.DefaultPageSetup.PageWidth.Point - sec.Document.DefaultPageSetup.LeftMargin.Point - sec.Document.DefaultPageSetup.RightMargin.Point

        'Space between Header and first text.
        Dim HeaderOffset As Double = sec.Document.DefaultPageSetup.TopMargin.Point - sec.Document.DefaultPageSetup.HeaderDistance.Point
        Dim imageWidth As Double = (availWidth * 0.8)
        Dim imageHeight As Double = availHeignt / 3.0 - HeaderOffset

        ' Both charts are built and saved to files before any paragraph is added, so the image
        ' paths exist when AddImage references them.
        Dim zgc1 As ZedGraph.ZedGraphControl = CreateZedGraph(_Data.HumiData, "Humi", System.Drawing.Color.Blue, imageWidth, imageHeight)
        Dim zgc2 As ZedGraph.ZedGraphControl = CreateZedGraph(_Data.TempData, "Temp", System.Drawing.Color.Red, imageWidth, imageHeight)

        Dim fn1 As String = SaveZedGraphToImage(imageWidth, imageHeight, zgc1)
        Dim fn2 As String = SaveZedGraphToImage(imageWidth, imageHeight, zgc2)

        sec.AddParagraph("")
        Dim p As Paragraph = sec.AddParagraph(Var.INI.ReadLanguageFile("[uctrlAwAwTherm]", "000035") & ":") 'relative Humidity
        p.Format.Font.Bold = True
        p.Format.Font.Size = 16
        sec.AddParagraph().Format.Font.Size = 6
        ' The bitmap was rendered at 4 times these dimensions. Placing it at imageWidth x
        ' imageHeight shrinks it by 4, which gives the printed chart higher resolution.
        Dim i As Shapes.Image = sec.AddImage(ReportImage.FromFile(fn1))
        i.Width = imageWidth * 1.0
        i.Height = imageHeight * 1.0
        i.Left = Shapes.ShapePosition.Center

        sec.AddParagraph("")
        Dim p2 As Paragraph = sec.AddParagraph(Var.INI.ReadLanguageFile("[uctrlAwAwTherm]", "000033") & ":") 'température
        p2.Format.Font.Bold = True
        p2.Format.Font.Size = 16
        sec.AddParagraph().Format.Font.Size = 6
        Dim i2 As Shapes.Image = sec.AddImage(ReportImage.FromFile(fn2))
        i2.Width = imageWidth * 1.0
        i2.Height = imageHeight * 1.0
        i2.Left = Shapes.ShapePosition.Center

    End Sub

    ''' <summary>
    ''' Starts on a new page and writes one numbered block per entry. The numbers start at 1 and
    ''' match the "#n" labels drawn on the charts.
    ''' </summary>
    Private Sub WritePoints(ByVal sec As Section)
        sec.AddPageBreak()
        Dim value As Int32 = 1

        For Each entry As ReportEntry In _Data.Entries
            ' This is a reference comparison. A separator goes before every entry except the first
            ' object. If that same object appears again in the list, it also gets no separator.
            ' With an empty list the loop body never runs, so Entries(0) is never read.
            If entry IsNot _Data.Entries(0) Then
                sec.AddParagraph(LINE)
                sec.AddParagraph("")
            End If
            Dim p As Paragraph = sec.AddParagraph(String.Format("{0} #{1}:", Var.INI.ReadLanguageFile("[uctrlAwAwTherm]", "000203"), value)) 'Point
            p.Format.Font.Bold = True
            p.Format.Font.Size = 12
            sec.AddParagraph(String.Format("{0}: {1}", Var.INI.ReadLanguageFile("[uctrlAwAwTherm]", "000036"), entry.TempSetPoint)) 'Set Point
            sec.AddParagraph(String.Format("{0}: {1}", Var.INI.ReadLanguageFile("[uctrlAwAwTherm]", "002003"), entry.GuardTime)) 'Guard Time
            sec.AddParagraph(String.Format("{0}: {1}", Var.INI.ReadLanguageFile("[uctrlAwAwTherm]", "002004"), entry.AWModeString)) 'AW Model
            ' The humidity stabilization value is printed only for AWE mode; all other modes skip
            ' that line.
            If (entry.AWMode = AwThermAWMode.AWE) Then
                sec.AddParagraph(String.Format("{0}: {1}", Var.INI.ReadLanguageFile("[uctrlAwAwTherm]", "002005"), entry.HumiStabi)) 'Humidity Stabi
            End If
            sec.AddParagraph(String.Format("{0}: {1}", Var.INI.ReadLanguageFile("[uctrlAwAwTherm]", "002006"), entry.TempStabi)) 'Temp Stabi
            sec.AddParagraph("")
            sec.AddParagraph(String.Format("{0}: {1}", Var.INI.ReadLanguageFile("[uctrlAwAwTherm]", "000030"), entry.Start)) 'Start
            sec.AddParagraph(String.Format("{0}: {1}", Var.INI.ReadLanguageFile("[uctrlAwAwTherm]", "000034"), entry.Duration)) 'duration
            sec.AddParagraph(String.Format("{0}: {1}", Var.INI.ReadLanguageFile("[uctrlAwAwTherm]", "000033"), entry.TempResult)) 'Tempargure
            sec.AddParagraph(String.Format("{0}: {1}", Var.INI.ReadLanguageFile("[uctrlAwAwTherm]", "000035"), entry.HumiResult)) 'relative humidy
            value += 1
        Next

    End Sub

    ''' <summary>
    ''' Starts a new page for the user and license details. Labels are concatenated directly to
    ''' their values, so any spacing must come from the language file text.
    ''' </summary>
    Private Sub WriteFooter(ByVal sec As Section)

        sec.AddPageBreak()

        'Controlled by:
        sec.AddParagraph(Var.INI.ReadLanguageFile("[form.Option.protocol]", "000021"))
        'User:
        sec.AddParagraph(Var.INI.ReadLanguageFile("[form.Option.protocol]", "000022") & Var.sMeName)
        'Password Level:
        sec.AddParagraph(Var.INI.ReadLanguageFile("[form.Option.protocol]", "000023") & Var.sMeDescript)
        'Event File:
        sec.AddParagraph(Var.INI.ReadLanguageFile("[form.Option.protocol]", "000025") & Var.sUserID)

        sec.AddParagraph(LINE)

        'Hardware & Software Version:
        sec.AddParagraph(Var.INI.ReadLanguageFile("[form.Option.protocol]", "000026"))
        ' The license ID is zero-padded to two digits and the serial to eight. For example, ID 3
        ' and serial 12345 print as "03 00012345".
        sec.AddParagraph(Var.INI.ReadLanguageFile("[form.Option.protocol]", "000015") & Var.GetHW4Version())
        'Software Licence:
        sec.AddParagraph(Var.INI.ReadLanguageFile("[form.Option.protocol]", "000028") & Format(IniFile.StrLiscense.ByLiscenseID, "00") & " " & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000"))
        'EEPROM Version:
        sec.AddParagraph(Var.INI.ReadLanguageFile("[form.Option.protocol]", "000009"))

        If (IniFile.StrHW4Set.bUserControl) Then
            'Event files direction:
            sec.AddParagraph(Var.INI.ReadLanguageFile("[form.Option.protocol]", "000001"))
            ' The event file name is built from the configured folder and the four-digit current
            ' year, not the year of the measurement.
            sec.AddParagraph(IniFile.StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" & Format(DateAndTime.Now.Year, "0000") & ".evt")
            sec.AddParagraph(LINE)
        End If
    End Sub

#Region "ZedGraph generation"

#Region "Zedgraph class definitions"
    ''' <summary>
    ''' Builds an off-screen chart for one time series. X values are OLE Automation dates (days as a
    ''' double, time of day in the fraction), so 12:00 adds 0.5. The pane is sized at 4 times the
    ''' target size, so line width 5 and font size 25 are scaled for that large bitmap. When the
    ''' report has more than one entry, each entry's End time gets a vertical marker with a "#n"
    ''' label.
    ''' </summary>
    Private Function CreateZedGraph(ByVal data As List(Of TimeSingle), ByVal title As String, ByVal col As System.Drawing.Color, ByVal chartWidth As Double, ByVal chartHeight As Double) As ZedGraph.ZedGraphControl
        Dim outputGraph As New ZedGraph.ZedGraphControl

        Using g As Graphics = outputGraph.CreateGraphics()
            outputGraph.MasterPane.ReSize(g, New RectangleF(0, 0, CSng(chartWidth * 4), CSng(chartHeight * 4)))
        End Using
        outputGraph.RestoreScale(outputGraph.GraphPane)

        Dim plist As New PointPairList
        For Each entry As TimeSingle In data
            ' One point per sample, in list order. The x-axis range and markers assume the list
            ' runs from the earliest to the latest timestamp.
            plist.Add(entry.TimeStamp.ToOADate(), entry.Value)
        Next

        Dim crv As ZedGraph.LineItem = outputGraph.GraphPane.AddCurve(title, plist, col, ZedGraph.SymbolType.None)
        crv.Line.Width = 5

        outputGraph.GraphPane.Fill = New Fill(System.Drawing.Color.White, System.Drawing.Color.LightGray, 45.0F)
        outputGraph.GraphPane.Border.IsVisible = True

        outputGraph.GraphPane.Legend.IsVisible = False
        outputGraph.GraphPane.Title.IsVisible = False

        outputGraph.GraphPane.XAxis.MajorGrid.IsVisible = True
        outputGraph.GraphPane.XAxis.Type = AxisType.Date
        outputGraph.GraphPane.XAxis.Title.IsVisible = False
        outputGraph.GraphPane.YAxis.MajorGrid.IsVisible = True
        outputGraph.GraphPane.YAxis.Title.IsVisible = False

        outputGraph.RestoreScale(outputGraph.GraphPane)


        Dim XAchseFirst As Double
        Dim XAchseDelta As Double
        Dim XAchseLast As Double


        'X-Achse
        If data.Count > 0 Then

            outputGraph.GraphPane.X2Axis.Scale.FormatAuto = False
            XAchseDelta = data(data.Count - 1).TimeStamp.ToOADate() - data(0).TimeStamp.ToOADate()
            ' Floor keeps only the day number, so comparing First and Last tells whether the run
            ' stays within one calendar day.
            XAchseFirst = Math.Floor(data(0).TimeStamp.ToOADate())
            XAchseLast = Math.Floor(data(data.Count - 1).TimeStamp.ToOADate())

            'Weniger als 20 Minuten Zeitintervall
            If XAchseDelta < (20.0 / (24.0 * 60.0)) Then
                outputGraph.GraphPane.XAxis.Scale.Format = "T"
                outputGraph.GraphPane.XAxis.Scale.MajorUnit = DateUnit.Minute
                outputGraph.GraphPane.XAxis.Scale.MajorStep = 1
                outputGraph.GraphPane.XAxis.Scale.MinorUnit = DateUnit.Second
                outputGraph.GraphPane.XAxis.Scale.MinorStep = 10

                'Am selben Tag
            ElseIf XAchseFirst = XAchseLast Then
                outputGraph.GraphPane.XAxis.Scale.Format = "t"
                outputGraph.GraphPane.XAxis.Scale.MajorUnit = DateUnit.Hour
                outputGraph.GraphPane.XAxis.Scale.MajorStep = 1
                outputGraph.GraphPane.XAxis.Scale.MinorUnit = DateUnit.Minute
                outputGraph.GraphPane.XAxis.Scale.MinorStep = 5

                'Weniger als 20 Tage
            ElseIf XAchseDelta < 20 Then
                outputGraph.GraphPane.XAxis.Scale.Format = "G"

                'Datumsformat
            Else
                outputGraph.GraphPane.XAxis.Scale.Format = "d"
            End If

        End If

        outputGraph.GraphPane.AxisChange()

        ' AxisChange auto-scales first. With two or more points, the x range is then pinned to the
        ' first and last sample so the curve fills the width. With fewer points, the auto range
        ' stays.
        If plist.Count >= 2 Then
            outputGraph.GraphPane.XAxis.Scale.Min = plist(0).X
            outputGraph.GraphPane.XAxis.Scale.Max = plist(plist.Count - 1).X
        End If

        Dim XDelta As Double
        Dim YMaxValue As Double
        Dim YMinValue As Double

        'Create entry lines
        If _Data.Entries.Count > 1 Then

            '.X & .y represent chart values (not RATIO!) and add axis change min max are applied

            XDelta = outputGraph.GraphPane.XAxis.Scale.Max - outputGraph.GraphPane.XAxis.Scale.Min
            YMaxValue = outputGraph.GraphPane.YAxis.Scale.Max
            YMinValue = outputGraph.GraphPane.YAxis.Scale.Min

            Dim PaneWidth As Double = outputGraph.GraphPane.Chart.Rect.Width
            Dim PaneHeight As Double = outputGraph.GraphPane.Chart.Rect.Height

            ' One offset length, 5% of the chart height, is converted into both axis fractions.
            ' For example, a 1000 x 400 chart gives an offset of 20, XOffset 0.02 and YOffset
            ' 0.05. The connector then runs at 45 degrees on screen.
            Dim OffsetPercent As Double = 0.05
            Dim OffSet As Double = OffsetPercent * PaneHeight
            Dim XOffset As Double = OffSet / PaneWidth
            Dim YOffset As Double = OffSet / PaneHeight

            '########################################################################################################
            '##### Entry Lines #####

            For Each entry As ReportEntry In _Data.Entries

                Dim objLine As LineObj = New LineObj(0, 0, 0, 0)
                ' X is in axis units (the entry's End date), Y in chart fractions. Y = 0 with
                ' Height 1 draws the line over the full chart height at that time.
                objLine.Location.CoordinateFrame = CoordType.XScaleYChartFraction
                objLine.Location.AlignH = AlignH.Center
                objLine.Line.Width = 2.5
                objLine.Location.X = entry.End.ToOADate()
                objLine.Location.Y = 0
                objLine.Location.Height = 1 '1 wegen Balken ganz oben
                outputGraph.GraphPane.GraphObjList.Add(objLine)

                ' IndexOf returns the first match, so a duplicated entry object gets the number of
                ' its first occurrence.
                Dim objText As TextObj = New TextObj(String.Format("#{0}", _Data.Entries.IndexOf(entry) + 1), 0, 0)
                objText.FontSpec.Fill.Color = System.Drawing.Color.LightYellow
                objText.FontSpec.Size = 25
                objText.Location.CoordinateFrame = CoordType.ChartFraction
                objText.Location.AlignV = AlignV.Bottom
                ' In chart fractions Y grows downward. Bottom alignment at 1 - YOffset puts the
                ' label just above the lower edge, at the top end of the short connector line.
                objText.Location.Y = 1 - YOffset


                'Balken unten
                Dim objLine2 As LineObj = New LineObj(0, 0, 0, 0)
                objLine2.Location.CoordinateFrame = CoordType.ChartFraction
                objLine2.Line.Width = 2.5
                ' The connector starts at the bottom edge (Y = 1) and rises by YOffset. Its width
                ' of plus or minus XOffset makes it slant toward the label.
                objLine2.Location.Height = (-YOffset)
                objLine2.Location.Y = 1
                ' This converts the entry's End time into a 0..1 fraction of the pinned x range.
                ' For example, with Min 100.0, Max 101.0 and End 100.25, the result is 0.25.
                Dim PositionFromAchse As Double = ((entry.End.ToOADate) - outputGraph.GraphPane.XAxis.Scale.Min) / XDelta
                objLine2.Location.X = PositionFromAchse
                ' Markers in the left half get their label to the right, and markers in the right
                ' half get it to the left, which keeps labels inside the chart.
                If PositionFromAchse <= 0.5 Then
                    objText.Location.AlignH = AlignH.Left
                    objText.Location.X = PositionFromAchse + XOffset
                    objLine2.Location.Width = XOffset
                Else
                    objText.Location.AlignH = AlignH.Right
                    objText.Location.X = PositionFromAchse - XOffset
                    objLine2.Location.Width = -XOffset
                End If

                'Finalize text, line and balken
                outputGraph.GraphPane.GraphObjList.Add(objText)
                outputGraph.GraphPane.GraphObjList.Add(objLine2)

            Next

        End If

        Return outputGraph

    End Function


    ''' <summary>
    ''' Renders the chart to a bitmap at 4 times the target size and saves it as JPEG. It disposes
    ''' the control, so each control can be passed here only once. The returned path is recorded for
    ''' deletion in CreateTo.
    ''' </summary>
    Private Function SaveZedGraphToImage(ByVal imgWidth As Double, ByVal imgHeight As Double, ByVal zgc As ZedGraph.ZedGraphControl) As String
        Using graphitem As Graphics = zgc.CreateGraphics()
            ' This repeats the 4x sizing from CreateZedGraph, so the bitmap from GetImage has that
            ' resolution.
            zgc.MasterPane.ReSize(graphitem, New RectangleF(0, 0, CSng(imgWidth * 4), CSng(imgHeight * 4)))
        End Using

        ' GetTempFileName creates an empty .tmp file. The JPEG data overwrites it; the extension
        ' is not .jpg.
        Dim img1 As String = System.IO.Path.GetTempFileName()

        Dim ImageCodec As System.Drawing.Imaging.ImageCodecInfo = Me.GetEncoder(System.Drawing.Imaging.ImageFormat.Jpeg)
        Dim JpgEncoder As System.Drawing.Imaging.Encoder = System.Drawing.Imaging.Encoder.Quality
        Dim EncoderParams As New System.Drawing.Imaging.EncoderParameters(1)
        ' Quality 100 is the top of the 0..100 JPEG quality range.
        Dim QualityParam As New System.Drawing.Imaging.EncoderParameter(JpgEncoder, 100L)
        EncoderParams.Param(0) = QualityParam
        Using chartImage As System.Drawing.Bitmap = zgc.MasterPane.GetImage()
            chartImage.Save(img1, ImageCodec, EncoderParams)
        End Using

        zgc.Dispose()

        _TempImages.Add(img1)
        Return img1
    End Function

    ''' <summary>
    ''' Finds the installed codec whose FormatID matches the requested format's GUID. Returns
    ''' Nothing when no codec matches.
    ''' </summary>
    Private Function GetEncoder(ByVal imageFormat As System.Drawing.Imaging.ImageFormat) As System.Drawing.Imaging.ImageCodecInfo
        Dim codecs() As System.Drawing.Imaging.ImageCodecInfo = System.Drawing.Imaging.ImageCodecInfo.GetImageDecoders()
        Dim codec As System.Drawing.Imaging.ImageCodecInfo
        For Each codec In codecs
            If (codec.FormatID = imageFormat.Guid) Then
                Return codec
            End If
        Next codec
        Return Nothing

    End Function

#End Region

#End Region


#Region "Reportdata definitions"

    ''' <summary>
    ''' Holds everything the report prints: header texts, the humidity and temperature series for
    ''' the charts, and the measured points in report order.
    ''' </summary>
    Public Class ReportData
        Private _Name As String
        Private _Serial As String

        Private _Batch As String
        Private _Product As String
        Private _Comment As String

        Private _HumiData As List(Of TimeSingle)
        Private _TempData As List(Of TimeSingle)

        Private _Entries As List(Of ReportEntry)

        Public Property Name() As String
            Get
                Return _Name
            End Get
            Set(ByVal value As String)
                _Name = value
            End Set
        End Property
        Public Property Serial() As String
            Get
                Return _Serial
            End Get
            Set(ByVal value As String)
                _Serial = value
            End Set
        End Property

        Public Property Batch() As String
            Get
                Return _Batch
            End Get
            Set(ByVal value As String)
                _Batch = value
            End Set
        End Property
        Public Property Product() As String
            Get
                Return _Product
            End Get
            Set(ByVal value As String)
                _Product = value
            End Set
        End Property
        Public Property Comment() As String
            Get
                Return _Comment
            End Get
            Set(ByVal value As String)
                _Comment = value
            End Set
        End Property

        Public Property HumiData() As List(Of TimeSingle)
            Get
                Return _HumiData
            End Get
            Set(ByVal value As List(Of TimeSingle))
                _HumiData = value
            End Set
        End Property

        Public Property TempData() As List(Of TimeSingle)
            Get
                Return _TempData
            End Get
            Set(ByVal value As List(Of TimeSingle))
                _TempData = value
            End Set
        End Property

        Public Property Entries() As List(Of ReportEntry)
            Get
                Return _Entries
            End Get
            Set(ByVal value As List(Of ReportEntry))
                _Entries = value
            End Set
        End Property

        ''' <summary>
        ''' Starts with empty lists, so a fresh instance yields charts without curves and no point
        ''' blocks. Setting a list to Nothing later is not guarded.
        ''' </summary>
        Sub New()
            HumiData = New List(Of TimeSingle)
            TempData = New List(Of TimeSingle)

            Entries = New List(Of ReportEntry)
        End Sub

    End Class

    ''' <summary>
    ''' One measured point. Most values are preformatted strings printed unchanged. End positions
    ''' the chart marker. Start and Duration print with their default ToString formatting, and
    ''' AWMode decides whether HumiStabi is shown.
    ''' </summary>
    Public Class ReportEntry
        Private _Start As DateTime
        Private _End As DateTime
        Private _Duration As TimeSpan
        Private _TempSetPoint As String
        Private _GuardTime As String
        Private _AWMode As AwThermAWMode
        Private _AWModeString As String
        Private _HumiStabi As String
        Private _TempStabi As String
        Private _HumiResult As String
        Private _TempResult As String

        Public Property Start() As DateTime
            Get
                Return _Start
            End Get
            Set(ByVal value As DateTime)
                _Start = value
            End Set
        End Property

        Public Property [End]() As DateTime
            Get
                Return _End
            End Get
            Set(ByVal value As DateTime)
                _End = value
            End Set
        End Property

        Public Property Duration() As TimeSpan
            Get
                Return _Duration
            End Get
            Set(ByVal value As TimeSpan)
                _Duration = value
            End Set
        End Property

        Public Property TempSetPoint() As String
            Get
                Return _TempSetPoint
            End Get
            Set(ByVal value As String)
                _TempSetPoint = value
            End Set
        End Property

        Public Property GuardTime() As String
            Get
                Return _GuardTime
            End Get
            Set(ByVal value As String)
                _GuardTime = value
            End Set
        End Property

        Public Property AWMode() As AwThermAWMode
            Get
                Return _AWMode
            End Get
            Set(ByVal value As AwThermAWMode)
                _AWMode = value
            End Set
        End Property

        Public Property AWModeString() As String
            Get
                Return _AWModeString
            End Get
            Set(ByVal value As String)
                _AWModeString = value
            End Set
        End Property

        Public Property HumiStabi() As String
            Get
                Return _HumiStabi
            End Get
            Set(ByVal value As String)
                _HumiStabi = value
            End Set
        End Property

        Public Property TempStabi() As String
            Get
                Return _TempStabi
            End Get
            Set(ByVal value As String)
                _TempStabi = value
            End Set
        End Property

        Public Property HumiResult() As String
            Get
                Return _HumiResult
            End Get
            Set(ByVal value As String)
                _HumiResult = value
            End Set
        End Property

        Public Property TempResult() As String
            Get
                Return _TempResult
            End Get
            Set(ByVal value As String)
                _TempResult = value
            End Set
        End Property


        Sub New()

        End Sub

    End Class


#End Region

End Class
