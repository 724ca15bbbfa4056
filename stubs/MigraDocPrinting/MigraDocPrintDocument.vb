' Stand-in for MigraDoc's printing class MigraDocPrintDocument, which MigraDocCore (the port of
' MigraDoc that the project uses) does not have. A plain PrintDocument: it prints the pages that a
' prepared DocumentRenderer has laid out, drawing each page's paragraphs, tables (cell texts in their
' columns) and images at their places through System.Drawing.Printing. It is no full renderer:
' fonts are the sans serif face in the paragraph's size, and borders and shading are plain lines.

Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports System.Text
Imports MigraDocCore.DocumentObjectModel
Imports MigraDocCore.DocumentObjectModel.Tables

Namespace MigraDocCore.Rendering.Printing

    Public Class MigraDocPrintDocument
        Inherits PrintDocument

        ''' <summary>The renderer of the document to print; PrepareDocument must have run.</summary>
        Public Property Renderer As DocumentRenderer

        Private _Page As Integer
        ''' <summary>The first row still to print of each table that runs over a page end.</summary>
        Private ReadOnly _NextRow As New Dictionary(Of Table, Integer)

        Protected Overrides Sub OnBeginPrint(ByVal e As PrintEventArgs)
            MyBase.OnBeginPrint(e)
            _Page = 1
            _NextRow.Clear()
        End Sub

        Protected Overrides Sub OnPrintPage(ByVal e As PrintPageEventArgs)
            MyBase.OnPrintPage(e)
            Dim g = e.Graphics
            ' Layout is in points: the world transform maps them to device pixels, and the fonts
            ' are sized in world units.
            g.PageUnit = GraphicsUnit.Pixel
            g.ScaleTransform(g.DpiX / 72.0F, g.DpiY / 72.0F)
            Dim pageCount = Renderer.FormattedDocument.PageCount

            For Each info In Renderer.GetRenderInfoFromPage(_Page)
                Dim area = info.LayoutInfo.ContentArea
                Dim bounds As New RectangleF(CSng(area.X.Point), CSng(area.Y.Point), CSng(area.Width.Point), CSng(area.Height.Point))
                If TypeOf info.DocumentObject Is Paragraph Then
                    Dim paragraph = CType(info.DocumentObject, Paragraph)
                    Using font = FontOf(paragraph)
                        g.DrawString(TextOf(paragraph.Elements, pageCount), font, Brushes.Black, bounds)
                    End Using
                    For Each element In paragraph.Elements
                        If TypeOf element Is Shapes.Image Then DrawImage(g, CType(element, Shapes.Image), bounds)
                    Next
                ElseIf TypeOf info.DocumentObject Is Table Then
                    DrawTable(g, CType(info.DocumentObject, Table), bounds, pageCount)
                ElseIf TypeOf info.DocumentObject Is Shapes.Image Then
                    DrawImage(g, CType(info.DocumentObject, Shapes.Image), bounds)
                End If
            Next

            _Page += 1
            e.HasMorePages = _Page <= pageCount
        End Sub

        ''' <summary>
        ''' Draws the image in bounds, keeping its aspect ratio.
        ''' </summary>
        Private Shared Sub DrawImage(ByVal g As Graphics, ByVal image As Shapes.Image, ByVal bounds As RectangleF)
            Using stream As New MemoryStream
                image.Source.SaveAsJpeg(stream)
                stream.Position = 0
                Using picture = System.Drawing.Image.FromStream(stream)
                    Dim scale = Math.Min(bounds.Width / picture.Width, bounds.Height / picture.Height)
                    g.DrawImage(picture, bounds.X, bounds.Y, picture.Width * scale, picture.Height * scale)
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Draws the rows of the table that fit into bounds, from the first row not yet printed,
        ''' each cell's text in its column with a line around it. Where the table ends on this page,
        ''' all its remaining rows are drawn, their heights shrunk to fit bounds.
        ''' </summary>
        Private Sub DrawTable(ByVal g As Graphics, ByVal table As Table, ByVal bounds As RectangleF, ByVal pageCount As Integer)
            Dim first As Integer = 0
            _NextRow.TryGetValue(table, first)
            Dim continues = _Page < pageCount AndAlso Renderer.GetRenderInfoFromPage(_Page + 1).Any(Function(i) i.DocumentObject Is table)

            Dim texts As New List(Of String())
            Dim heights As New List(Of Single)
            Dim total As Single = 0
            For row = first To table.Rows.Count - 1
                Dim cells(table.Columns.Count - 1) As String
                Dim height As Single = CSng(table.Rows(row).Height.Point)
                For column = 0 To table.Columns.Count - 1
                    Dim text As New StringBuilder
                    For Each element In table(row, column).Elements
                        If TypeOf element Is Paragraph Then
                            If text.Length > 0 Then text.AppendLine()
                            text.Append(TextOf(CType(element, Paragraph).Elements, pageCount))
                        End If
                    Next
                    cells(column) = text.ToString()
                    Using font = CellFont(table, row, column)
                        height = Math.Max(height, g.MeasureString(cells(column), font, CInt(table.Columns(column).Width.Point)).Height)
                    End Using
                Next
                If continues AndAlso total + height > bounds.Height AndAlso texts.Count > 0 Then Exit For
                texts.Add(cells)
                heights.Add(height)
                total += height
            Next
            Dim shrink = If(total > bounds.Height AndAlso total > 0, bounds.Height / total, 1.0F)

            Dim y = bounds.Top
            For index = 0 To texts.Count - 1
                Dim x = bounds.Left
                For column = 0 To table.Columns.Count - 1
                    Dim cell As New RectangleF(x, y, CSng(table.Columns(column).Width.Point), heights(index) * shrink)
                    g.DrawRectangle(Pens.Gray, cell.X, cell.Y, cell.Width, cell.Height)
                    Using font = CellFont(table, first + index, column)
                        g.DrawString(texts(index)(column), font, Brushes.Black, cell)
                    End Using
                    x += cell.Width
                Next
                y += heights(index) * shrink
            Next
            _NextRow(table) = first + texts.Count
        End Sub

        ''' <summary>
        ''' The font of the cell's first paragraph, or the 10 pt sans serif face.
        ''' </summary>
        Private Shared Function CellFont(ByVal table As Table, ByVal row As Integer, ByVal column As Integer) As System.Drawing.Font
            For Each element In table(row, column).Elements
                If TypeOf element Is Paragraph Then Return FontOf(CType(element, Paragraph))
            Next
            Return New System.Drawing.Font(FontFamily.GenericSansSerif, 10, GraphicsUnit.World)
        End Function

        ''' <summary>
        ''' The paragraph's font size (or its style's, 10 pt if none), bold where it is bold.
        ''' </summary>
        Private Shared Function FontOf(ByVal paragraph As Paragraph) As System.Drawing.Font
            Dim size = paragraph.Format.Font.Size.Point
            If size <= 0 Then
                Dim style = If(String.IsNullOrEmpty(paragraph.Style), "Normal", paragraph.Style)
                size = paragraph.Document.Styles(style).Font.Size.Point
            End If
            If size <= 0 Then size = 10
            Return New System.Drawing.Font(FontFamily.GenericSansSerif, CSng(size), If(paragraph.Format.Font.Bold, FontStyle.Bold, FontStyle.Regular), GraphicsUnit.World)
        End Function

        ''' <summary>
        ''' The text of paragraph elements, with page fields as the page number and page count.
        ''' </summary>
        Private Function TextOf(ByVal elements As ParagraphElements, ByVal pageCount As Integer) As String
            Dim text As New StringBuilder
            For Each element In elements
                If TypeOf element Is Text Then
                    text.Append(CType(element, Text).Content)
                ElseIf TypeOf element Is FormattedText Then
                    text.Append(TextOf(CType(element, FormattedText).Elements, pageCount))
                ElseIf TypeOf element Is Hyperlink Then
                    text.Append(TextOf(CType(element, Hyperlink).Elements, pageCount))
                ElseIf TypeOf element Is Fields.PageField Then
                    text.Append(_Page)
                ElseIf TypeOf element Is Fields.NumPagesField Then
                    text.Append(pageCount)
                ElseIf TypeOf element Is Character Then
                    Dim character = CType(element, Character)
                    Dim symbol As String
                    Select Case character.SymbolName
                        Case SymbolName.Tab
                            symbol = vbTab
                        Case SymbolName.LineBreak
                            symbol = vbLf
                        Case Else
                            symbol = If(character.Char = ChrW(0), " ", character.Char.ToString())
                    End Select
                    For count = 1 To Math.Max(1, character.Count)
                        text.Append(symbol)
                    Next
                End If
            Next
            Return text.ToString()
        End Function

    End Class

End Namespace
