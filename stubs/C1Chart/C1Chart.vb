' Stand-in for the commercial chart control that the project imports as C1.Win.C1Chart (not to be
' had here). A plain Windows Forms control: it holds the chart object model that 004 (RoChart) and
' 005 use (ChartArea, ChartGroups, ChartLabels, Legend, Header, Footer) and draws it plainly - plot
' area, axes with annotations and grid, alarm zones, series lines, labels and legend - so that a
' chart shows its data on screen. It is no full chart engine: only the members the project calls.

Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Namespace C1.Win.C1Chart

    Public Class C1Chart
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Private ReadOnly _ChartArea As Area
        Private ReadOnly _ChartGroups As ChartGroups
        Private ReadOnly _ChartLabels As ChartLabels
        Private ReadOnly _Legend As Legend
        Private ReadOnly _Header As Title
        Private ReadOnly _Footer As Title
        Private _PropBag As String = ""
        Private _PrintDialogUsage As Boolean
        Private _Initializing As Integer
        ' Layout of the last size, dropped whenever the chart changes.
        Private _Layout As ChartLayout
        Private _LayoutSize As Size = New Size(-1, -1)

        ''' <summary>Smallest and largest value of a range.</summary>
        Friend Structure ValueRange
            Dim Min As Double
            Dim Max As Double
        End Structure

        ''' <summary>Pixel rectangles of one layout of the chart.</summary>
        Private Structure ChartLayout
            Dim Plot As Rectangle
            Dim Legend As Rectangle
            Dim Header As Rectangle
            Dim Footer As Rectangle
        End Structure

        Public Sub New()
            MyBase.New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or _
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            _ChartGroups = New ChartGroups(Me)
            _ChartArea = New Area(Me)
            _ChartLabels = New ChartLabels(Me)
            _Legend = New Legend(Me)
            _Header = New Title(Me)
            _Footer = New Title(Me)
        End Sub

#Region " Object model "
        Public ReadOnly Property ChartArea() As Area
            Get
                Return _ChartArea
            End Get
        End Property

        Public ReadOnly Property ChartGroups() As ChartGroups
            Get
                Return _ChartGroups
            End Get
        End Property

        Public ReadOnly Property ChartLabels() As ChartLabels
            Get
                Return _ChartLabels
            End Get
        End Property

        Public ReadOnly Property Legend() As Legend
            Get
                Return _Legend
            End Get
        End Property

        Public ReadOnly Property Header() As Title
            Get
                Return _Header
            End Get
        End Property

        Public ReadOnly Property Footer() As Title
            Get
                Return _Footer
            End Get
        End Property

        ''' <summary>Saved designer layout of the chart. The stand-in takes the annotation formats
        ''' of its axes (Axes/Axis, in the order X, Y, Y2) from it; the project sets up the rest in
        ''' code.</summary>
        Public Property PropBag() As String
            Get
                Return _PropBag
            End Get
            Set(ByVal Value As String)
                _PropBag = Value
                If String.IsNullOrEmpty(Value) Then Return
                ' In this stub, setting PropBag reads only the AnnoFormat attribute of the first
                ' three saved Axis elements, and a format name it cannot parse is skipped. The
                ' library's PropBag instead restores the whole saved chart layout from this XML.
                Dim layout As New System.Xml.XmlDocument()
                layout.LoadXml(Value)
                Dim axes() As Axis = {_ChartArea.AxisX, _ChartArea.AxisY, _ChartArea.AxisY2}
                Dim saved As System.Xml.XmlNodeList = layout.SelectNodes("/Chart2DPropBag/Axes/Axis")
                Dim format As FormatEnum
                For i As Integer = 0 To Math.Min(saved.Count, axes.Length) - 1
                    If [Enum].TryParse(CType(saved(i), System.Xml.XmlElement).GetAttribute("AnnoFormat"), format) Then axes(i).AnnoFormat = format
                Next
            End Set
        End Property

        ''' <summary>PrintChart asks for the printer first when set.</summary>
        Public Property PrintDialogUsage() As Boolean
            Get
                Return _PrintDialogUsage
            End Get
            Set(ByVal Value As Boolean)
                _PrintDialogUsage = Value
            End Set
        End Property
#End Region

#Region " Printing "
        ''' <summary>Prints the chart scaled to fit the margins of one page.</summary>
        Public Sub PrintChart(ByVal scale As PrintScaleEnum)
            ' This stub ignores the scale argument and always scales the chart to fit the page
            ' margins. The library's PrintChart uses this argument to choose how the chart is
            ' scaled on the page.
            Using doc As New PrintDocument()
                AddHandler doc.PrintPage, AddressOf PrintPage
                If _PrintDialogUsage Then
                    Using dlg As New PrintDialog()
                        dlg.Document = doc
                        If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                    End Using
                End If
                doc.Print()
            End Using
        End Sub

        Private Sub PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            Dim size As Size = ClientSize
            If size.Width <= 0 OrElse size.Height <= 0 Then Return
            Dim f As Single = CSng(Math.Min(e.MarginBounds.Width / size.Width, e.MarginBounds.Height / size.Height))
            e.Graphics.TranslateTransform(e.MarginBounds.Left, e.MarginBounds.Top)
            e.Graphics.ScaleTransform(f, f)
            DrawChart(e.Graphics, size)
        End Sub
#End Region

#Region " Geometry "
        ''' <summary>Redraws the chart after a change of what it shows, unless a designer is still
        ''' setting it up (between BeginInit and EndInit).</summary>
        Friend Sub Changed()
            _LayoutSize = New Size(-1, -1)
            If _Initializing = 0 AndAlso IsHandleCreated Then Invalidate()
        End Sub

        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            Changed()
            MyBase.OnFontChanged(e)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
            _Initializing += 1
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            If _Initializing > 0 Then _Initializing -= 1
            Changed()
        End Sub

        ''' <summary>Range of the data drawn against an axis, for its automatic Min/Max.</summary>
        Friend Function DataRange(ByVal kind As Axis.eKind) As ValueRange
            Dim r As ValueRange
            r.Min = Double.MaxValue
            r.Max = Double.MinValue
            For g As Integer = 0 To 1
                If (kind = Axis.eKind.Y AndAlso g = 1) OrElse (kind = Axis.eKind.Y2 AndAlso g = 0) Then Continue For
                Dim data As ChartData = _ChartGroups.ChartGroupsCollection(g).ChartData
                For Each s As ChartDataSeries In data.SeriesList
                    If s.Display = SeriesDisplayEnum.Exclude Then Continue For
                    For i As Integer = 0 To s.Length - 1
                        If Not data.IsPoint(s.X(i), s.Y(i)) Then Continue For
                        Dim v As Double = If(kind = Axis.eKind.X, s.X(i), s.Y(i))
                        If v < r.Min Then r.Min = v
                        If v > r.Max Then r.Max = v
                    Next
                Next
            Next
            If r.Min > r.Max Then
                r.Min = 0
                r.Max = 10
            ElseIf r.Min = r.Max Then
                r.Min -= 1
                r.Max += 1
            End If
            Return r
        End Function

        ''' <summary>Pixel rectangle of the plot area for the control's present size.</summary>
        Friend Function PlotRectangle() As Rectangle
            Return CurrentLayout(ClientSize).Plot
        End Function

        Private Function CurrentLayout(ByVal size As Size) As ChartLayout
            If size <> _LayoutSize Then
                _Layout = ComputeLayout(size)
                _LayoutSize = size
            End If
            Return _Layout
        End Function

        ''' <summary>Pixel position of a data point drawn against the given Y axis.</summary>
        Friend Function DataToPixel(ByVal x As Double, ByVal y As Double, ByVal yAxis As Axis) As PointF
            Return ToPixel(PlotRectangle(), x, y, Range(_ChartArea.AxisX), Range(yAxis))
        End Function

        Friend Shared Function Range(ByVal ax As Axis) As ValueRange
            Dim r As ValueRange
            r.Min = ax.Min
            r.Max = ax.Max
            Return r
        End Function

        Friend Shared Function ToPixel(ByVal plot As Rectangle, ByVal x As Double, ByVal y As Double, ByVal rx As ValueRange, ByVal ry As ValueRange) As PointF
            Dim px As Double = plot.Left + (x - rx.Min) / (rx.Max - rx.Min) * plot.Width
            Dim py As Double = plot.Bottom - (y - ry.Min) / (ry.Max - ry.Min) * plot.Height
            Return New PointF(CSng(px), CSng(py))
        End Function

        ''' <summary>Values of the major ticks between min and max, about one per spacing pixels;
        ''' date axes step in whole seconds, minutes, hours or days.</summary>
        Friend Shared Function Ticks(ByVal r As ValueRange, ByVal pixels As Integer, ByVal spacing As Integer, ByVal isDate As Boolean) As List(Of Double)
            Dim result As New List(Of Double)
            If Double.IsNaN(r.Min) OrElse Double.IsInfinity(r.Min) OrElse Double.IsNaN(r.Max) OrElse Double.IsInfinity(r.Max) Then Return result
            If r.Max <= r.Min OrElse pixels <= 0 Then Return result
            Dim wanted As Integer = Math.Max(2, pixels \ spacing)
            Dim raw As Double = (r.Max - r.Min) / wanted
            Dim stepValue As Double = 0
            If isDate Then
                Dim steps() As Double = {1, 2, 5, 10, 15, 30, 60, 120, 300, 600, 900, 1800, 3600, 7200, 10800, 21600, 43200, 86400, 172800, 604800, 1209600}
                For Each s As Double In steps
                    If s / 86400.0 >= raw Then
                        stepValue = s / 86400.0
                        Exit For
                    End If
                Next
            End If
            If stepValue = 0 Then
                Dim mag As Double = Math.Pow(10, Math.Floor(Math.Log10(raw)))
                Dim norm As Double = raw / mag
                stepValue = If(norm <= 1, 1, If(norm <= 2, 2, If(norm <= 5, 5, 10))) * mag
            End If
            Dim v As Double = Math.Ceiling(r.Min / stepValue) * stepValue
            Do While v <= r.Max + stepValue * 0.000001 AndAlso result.Count < 200
                result.Add(v)
                v += stepValue
            Loop
            Return result
        End Function

        Private Function LegendEntries() As List(Of ChartDataSeries)
            Dim result As New List(Of ChartDataSeries)
            For g As Integer = 0 To 1
                For Each s As ChartDataSeries In _ChartGroups.ChartGroupsCollection(g).ChartData.SeriesList
                    If s.LegendEntry AndAlso s.Display <> SeriesDisplayEnum.Exclude Then result.Add(s)
                Next
            Next
            Return result
        End Function

        Private Function YAxisWidth(ByVal ax As Axis, ByVal height As Integer) As Integer
            Dim w As Integer = 0
            For Each v As Double In Ticks(Range(ax), height, 40, ax.IsDateFormat)
                w = Math.Max(w, TextRenderer.MeasureText(ax.FormatValue(v), Font).Width)
            Next
            w += 8
            If ax.Text <> "" Then w += Font.Height + 4
            Return w
        End Function

        Private Function ComputeLayout(ByVal size As Size) As ChartLayout
            Dim lay As ChartLayout
            Dim fh As Integer = Font.Height
            Dim left As Integer = 4
            Dim top As Integer = 4
            Dim right As Integer = size.Width - 4
            Dim bottom As Integer = size.Height - 4

            If _Header.Visible AndAlso Not String.IsNullOrEmpty(_Header.Text) Then
                lay.Header = New Rectangle(left, top, Math.Max(0, right - left), fh + 4)
                top += fh + 8
            End If
            If _Footer.Visible AndAlso Not String.IsNullOrEmpty(_Footer.Text) Then
                lay.Footer = New Rectangle(left, bottom - fh - 4, Math.Max(0, right - left), fh + 4)
                bottom -= fh + 8
            End If

            Dim entries As List(Of ChartDataSeries) = LegendEntries()
            If _Legend.Visible AndAlso entries.Count > 0 Then
                Dim widths As New List(Of Integer)
                For Each s As ChartDataSeries In entries
                    widths.Add(TextRenderer.MeasureText(If(s.Label, ""), Font).Width + 28)
                Next
                Select Case _Legend.Compass
                    Case CompassEnum.North, CompassEnum.South
                        Dim w As Integer = widths.Sum()
                        Dim h As Integer = fh + 6
                        Dim x As Integer = Math.Max(left, (size.Width - w) \ 2)
                        If _Legend.Compass = CompassEnum.North Then
                            lay.Legend = New Rectangle(x, top, w, h)
                            top += h + 4
                        Else
                            lay.Legend = New Rectangle(x, bottom - h, w, h)
                            bottom -= h + 4
                        End If
                    Case Else
                        Dim w As Integer = widths.Max() + 4
                        Dim h As Integer = entries.Count * (fh + 2) + 6
                        If _Legend.Compass = CompassEnum.West Then
                            lay.Legend = New Rectangle(left, top, w, h)
                            left += w + 4
                        Else
                            lay.Legend = New Rectangle(right - w, top, w, h)
                            right -= w + 4
                        End If
                End Select
            End If

            Dim ax As Axis = _ChartArea.AxisX
            If ax.Visible Then
                Dim h As Integer = fh + 6
                If ax.Text <> "" Then h += fh + 2
                If ax.Compass = CompassEnum.North Then top += h Else bottom -= h
            End If
            Dim rightUsed As Boolean = False
            For Each ay As Axis In New Axis() {_ChartArea.AxisY, _ChartArea.AxisY2}
                If Not ay.Visible Then Continue For
                Dim w As Integer = YAxisWidth(ay, bottom - top)
                If ay.Compass = CompassEnum.East Then
                    right -= w
                    rightUsed = True
                Else
                    left += w
                End If
            Next
            ' Room for the last X annotation when no axis stands on the right.
            If Not rightUsed AndAlso ax.Visible Then right -= 2 * fh
            lay.Plot = New Rectangle(left, top, Math.Max(0, right - left), Math.Max(0, bottom - top))
            Return lay
        End Function
#End Region

#Region " Drawing "
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            DrawChart(e.Graphics, ClientSize)
            ' Raises Paint, so handlers draw on top of the chart.
            MyBase.OnPaint(e)
        End Sub

        Private Shared Function Clamp(ByVal p As PointF) As PointF
            Const L As Single = 100000.0F
            Return New PointF(Math.Max(-L, Math.Min(L, p.X)), Math.Max(-L, Math.Min(L, p.Y)))
        End Function

        Private Sub DrawChart(ByVal g As Graphics, ByVal size As Size)
            Dim lay As ChartLayout = CurrentLayout(size)
            Dim plot As Rectangle = lay.Plot
            Using b As New SolidBrush(BackColor)
                g.FillRectangle(b, 0, 0, size.Width, size.Height)
            End Using
            If _ChartArea.Style.BackColor.A > 0 Then
                Using b As New SolidBrush(_ChartArea.Style.BackColor)
                    g.FillRectangle(b, 0, 0, size.Width, size.Height)
                End Using
            End If
            If Not lay.Header.IsEmpty Then
                TextRenderer.DrawText(g, _Header.Text, Font, lay.Header, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            End If
            If Not lay.Footer.IsEmpty Then
                TextRenderer.DrawText(g, _Footer.Text, Font, lay.Footer, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            End If
            If plot.Width <= 0 OrElse plot.Height <= 0 Then Return
            Using b As New SolidBrush(_ChartArea.PlotArea.BackColor)
                g.FillRectangle(b, plot)
            End Using

            Dim axX As Axis = _ChartArea.AxisX
            Dim rx As ValueRange = Range(axX)
            Dim ry As ValueRange = Range(_ChartArea.AxisY)
            Dim ry2 As ValueRange = Range(_ChartArea.AxisY2)
            ' X annotations stand at least one label width apart (date and time labels are wide).
            Dim xSpacing As Integer = Math.Max(90, TextRenderer.MeasureText(axX.FormatValue(rx.Max), Font).Width + 16)
            Dim xTicks As List(Of Double) = Ticks(rx, plot.Width, xSpacing, axX.IsDateFormat)

            ' Grid
            For Each ax As Axis In New Axis() {axX, _ChartArea.AxisY, _ChartArea.AxisY2}
                Dim r As ValueRange = If(ax Is axX, rx, If(ax Is _ChartArea.AxisY, ry, ry2))
                Dim t As List(Of Double) = If(ax Is axX, xTicks, Ticks(r, plot.Height, 40, ax.IsDateFormat))
                For Each grid As GridStyle In New GridStyle() {ax.GridMinor, ax.GridMajor}
                    If Not grid.Visible Then Continue For
                    Using pen As New Pen(grid.Color)
                        pen.DashStyle = DashStyle.Dash
                        Dim values As New List(Of Double)(t)
                        If grid Is ax.GridMinor AndAlso t.Count > 1 Then
                            values.Clear()
                            For i As Integer = 0 To t.Count - 2
                                values.Add((t(i) + t(i + 1)) / 2)
                            Next
                        End If
                        For Each v As Double In values
                            If ax Is axX Then
                                Dim px As Single = ToPixel(plot, v, 0, rx, ry).X
                                g.DrawLine(pen, px, plot.Top, px, plot.Bottom)
                            Else
                                Dim py As Single = ToPixel(plot, 0, v, rx, r).Y
                                g.DrawLine(pen, plot.Left, py, plot.Right, py)
                            End If
                        Next
                    End Using
                Next
            Next

            Dim oldClip As Region = g.Clip
            g.SetClip(plot)

            ' Alarm zones, on the left Y axis
            For i As Integer = 0 To _ChartArea.PlotArea.AlarmZones.Count - 1
                Dim z As AlarmZone = _ChartArea.PlotArea.AlarmZones(i)
                If Not z.Visible Then Continue For
                Dim p1 As PointF = Clamp(ToPixel(plot, Math.Max(rx.Min, Math.Min(z.NearExtent, z.FarExtent)), Math.Min(ry.Max, Math.Max(z.LowerExtent, z.UpperExtent)), rx, ry))
                Dim p2 As PointF = Clamp(ToPixel(plot, Math.Min(rx.Max, Math.Max(z.NearExtent, z.FarExtent)), Math.Max(ry.Min, Math.Min(z.LowerExtent, z.UpperExtent)), rx, ry))
                If Single.IsNaN(p1.X) OrElse Single.IsNaN(p1.Y) OrElse Single.IsNaN(p2.X) OrElse Single.IsNaN(p2.Y) Then Continue For
                If p2.X <= p1.X OrElse p2.Y <= p1.Y Then Continue For
                Dim brush As Brush
                If z.PatternVisible Then
                    brush = New HatchBrush(z.PatternStyle, z.ForeColor, Color.Transparent)
                Else
                    brush = New SolidBrush(Color.FromArgb(64, z.ForeColor))
                End If
                g.FillRectangle(brush, p1.X, p1.Y, p2.X - p1.X, p2.Y - p1.Y)
                brush.Dispose()
            Next

            ' Series lines; a hole or a value that is not a number breaks the line
            g.SmoothingMode = SmoothingMode.AntiAlias
            For gi As Integer = 0 To 1
                Dim group As ChartGroup = _ChartGroups.ChartGroupsCollection(gi)
                Dim r As ValueRange = If(gi = 0, ry, ry2)
                For Each s As ChartDataSeries In group.ChartData.SeriesList
                    If s.Display <> SeriesDisplayEnum.Show Then Continue For
                    Using pen As New Pen(s.LineStyle.Color, Math.Max(1, s.LineStyle.Thickness))
                        pen.DashStyle = CType(s.LineStyle.Pattern, DashStyle)
                        Dim run As New List(Of PointF)
                        For i As Integer = 0 To s.Length
                            If i < s.Length AndAlso group.ChartData.IsPoint(s.X(i), s.Y(i)) Then
                                Dim p As PointF = Clamp(ToPixel(plot, s.X(i), s.Y(i), rx, r))
                                If Not (Single.IsNaN(p.X) OrElse Single.IsNaN(p.Y)) Then
                                    run.Add(p)
                                    Continue For
                                End If
                            End If
                            If run.Count > 1 Then g.DrawLines(pen, run.ToArray())
                            run.Clear()
                        Next
                    End Using
                Next
            Next
            g.SmoothingMode = SmoothingMode.Default
            g.Clip = oldClip

            g.DrawRectangle(Pens.Gray, plot)

            ' Axes with annotations and titles
            Dim fh As Integer = Font.Height
            If axX.Visible Then
                Using pen As New Pen(axX.ForeColor), brush As New SolidBrush(axX.ForeColor)
                    Dim onTop As Boolean = axX.Compass = CompassEnum.North
                    Dim y As Integer = If(onTop, plot.Top, plot.Bottom)
                    Dim dir As Integer = If(onTop, -1, 1)
                    g.DrawLine(pen, plot.Left, y, plot.Right, y)
                    Dim sf As New StringFormat With {.Alignment = StringAlignment.Center}
                    For Each v As Double In xTicks
                        Dim px As Single = ToPixel(plot, v, 0, rx, ry).X
                        g.DrawLine(pen, px, y, px, y + 4 * dir)
                        Dim ty As Single = If(onTop, y - 5 - fh, y + 5)
                        g.DrawString(axX.FormatValue(v), Font, brush, px, ty, sf)
                    Next
                    If axX.Text <> "" Then
                        Dim ty As Single = If(onTop, y - 7 - 2 * fh, y + 7 + fh)
                        g.DrawString(axX.Text, Font, brush, plot.Left + plot.Width / 2.0F, ty, sf)
                    End If
                End Using
            End If
            For Each ay As Axis In New Axis() {_ChartArea.AxisY, _ChartArea.AxisY2}
                If Not ay.Visible Then Continue For
                Dim r As ValueRange = If(ay Is _ChartArea.AxisY, ry, ry2)
                Using pen As New Pen(ay.ForeColor), brush As New SolidBrush(ay.ForeColor)
                    Dim onRight As Boolean = ay.Compass = CompassEnum.East
                    Dim x As Integer = If(onRight, plot.Right, plot.Left)
                    Dim dir As Integer = If(onRight, 1, -1)
                    g.DrawLine(pen, x, plot.Top, x, plot.Bottom)
                    Dim sf As New StringFormat With {.LineAlignment = StringAlignment.Center, _
                        .Alignment = If(onRight, StringAlignment.Near, StringAlignment.Far)}
                    Dim textEdge As Single = x
                    For Each v As Double In Ticks(r, plot.Height, 40, ay.IsDateFormat)
                        Dim py As Single = ToPixel(plot, 0, v, rx, r).Y
                        g.DrawLine(pen, x, py, x + 4 * dir, py)
                        g.DrawString(ay.FormatValue(v), Font, brush, x + 6 * dir, py, sf)
                        textEdge = If(onRight, Math.Max(textEdge, x + 6 + g.MeasureString(ay.FormatValue(v), Font).Width), _
                                               Math.Min(textEdge, x - 6 - g.MeasureString(ay.FormatValue(v), Font).Width))
                    Next
                    If ay.Text <> "" Then
                        Dim state As GraphicsState = g.Save()
                        Dim cx As Single = textEdge + dir * (fh / 2.0F + 2)
                        g.TranslateTransform(cx, plot.Top + plot.Height / 2.0F)
                        g.RotateTransform(If(onRight, 90, 270))
                        g.DrawString(ay.Text, Font, brush, 0, 0, New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center})
                        g.Restore(state)
                    End If
                End Using
            Next

            ' Labels
            For i As Integer = 0 To _ChartLabels.LabelsCollection.Count - 1
                Dim lbl As Label = _ChartLabels.LabelsCollection(i)
                If Not lbl.Visible OrElse String.IsNullOrEmpty(lbl.Text) Then Continue For
                Dim box As Rectangle = lbl.Bounds()
                If box.IsEmpty Then Continue For
                Dim pt As PointF
                If lbl.Connected AndAlso lbl.AttachPoint(pt) Then
                    g.DrawLine(Pens.Black, pt.X, pt.Y, box.Left + box.Width / 2.0F, box.Top + box.Height / 2.0F)
                End If
                If lbl.Style.BackColor.A > 0 Then
                    Using b As New SolidBrush(lbl.Style.BackColor)
                        g.FillRectangle(b, box)
                    End Using
                    g.DrawRectangle(Pens.DimGray, box)
                End If
                TextRenderer.DrawText(g, lbl.Text, Font, box, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            Next

            ' Legend
            If Not lay.Legend.IsEmpty Then
                Dim x As Integer = lay.Legend.Left + 2
                Dim y As Integer = lay.Legend.Top + 3
                Dim across As Boolean = _Legend.Compass = CompassEnum.North OrElse _Legend.Compass = CompassEnum.South
                For Each s As ChartDataSeries In LegendEntries()
                    Using pen As New Pen(s.LineStyle.Color, Math.Max(1, s.LineStyle.Thickness))
                        g.DrawLine(pen, x, y + fh \ 2, x + 20, y + fh \ 2)
                    End Using
                    TextRenderer.DrawText(g, If(s.Label, ""), Font, New Point(x + 24, y), ForeColor)
                    If across Then
                        x += TextRenderer.MeasureText(If(s.Label, ""), Font).Width + 28
                    Else
                        y += fh + 2
                    End If
                Next
            End If
        End Sub
#End Region

    End Class

End Namespace
