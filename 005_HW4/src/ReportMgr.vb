' Builds protected PDF reports with MigraDocCore. PDFAWReport turns a list of measurement entries
' into one block of localized plain text, adds a shared footer, and places it under a header logo.
' PDFCalibrationReport takes text that is already built and uses the same layout. Both fetch the
' logo image from a file in the temp folder, render the PDF, restrict its permissions, set an
' owner password from the license key, and save it to the path the caller gives.
Imports System.IO
Imports MigraDocCore.DocumentObjectModel
Imports MigraDocCore.DocumentObjectModel.Fields
Imports MigraDocCore.DocumentObjectModel.Styles
Imports MigraDocCore.Rendering


Public Class PDFAWReport

    ''' <summary>
    ''' One measurement to print. Results, names and time are preformatted strings, so the report
    ''' prints them as given. Dwell and the two stability values are printed only for quick
    ''' measurements.
    ''' </summary>
    Public Class ReportEntry
        Public Property Name As String
        Public Property Serial As String
        Public Property Batch As String
        Public Property Product As String
        Public Property Comment As String
        Public Property Time As String
        Public Property HumiResult As String
        Public Property TempResult As String
        Public Property AwQuick As Boolean
        Public Property Dwell As Integer
        Public Property TempStabi As Single
        Public Property HumiStabi As Single
    End Class

    ''' <summary>
    ''' Kept by reference from the constructor and read only when CreateTo runs, so changes the
    ''' caller makes to the list before that call still appear in the report.
    ''' </summary>
    Private _ReportItems As List(Of ReportEntry)

    Public Sub New(items As List(Of ReportEntry))
        Me._ReportItems = items

    End Sub

    ''' <summary>
    ''' First builds all report text, then lays out logo and text, then renders and saves. An empty
    ''' list still gives a PDF that holds only the footer.
    ''' </summary>
    Public Sub CreateTo(savePath As String)

        Dim builder As New StringWriter


        For i As Integer = 0 To Me._ReportItems.Count - 1
            AppendItemText(Me._ReportItems(i), builder)
            'item separate
            If Not i = Me._ReportItems.Count - 1 Then
                builder.WriteLine("______________________________________________________________________")
                builder.WriteLine("")
            End If
        Next
        AppendFooter(builder)

        Dim text As String = builder.ToString
        builder.Dispose()

        Dim doc As New Document
        doc.DefaultPageSetup.Orientation = Orientation.Portrait
        ' The Normal style changes only when the setting is on and the font is installed.
        ' Otherwise the library's default font stays.
        If IniFile.StrHW4Set.PDFUseArialUniCodeMS Then
            If Tools.IsFontInstalled("Arial Unicode MS") Then
                doc.Styles("Normal").Font.Name = "Arial Unicode MS"
            End If
        End If

        Dim sect As Section = doc.AddSection

        '表格logo
        Dim jpgPath As String = Path.Combine(
            Path.GetTempPath,
            "ragawreportlogo.jpg")
        ' The resource image is written once and the existing file is reused on later calls, since
        ' MigraDoc loads images from a file path.
        If File.Exists(jpgPath) = False Then
            My.Resources.AW_Report_Header.Save(jpgPath)
        End If
        Dim logo As Shapes.Image = sect.AddImage(ReportImage.FromFile(jpgPath))
        logo.LockAspectRatio = True
        ' The logo is stretched to the printable width, and its height follows from the locked
        ' aspect ratio. For example, a 595 pt page with 70 pt margins gives a 455 pt wide logo.
        logo.Width = sect.Document.DefaultPageSetup.PageWidth.Point - (
             sect.Document.DefaultPageSetup.LeftMargin.Point + sect.Document.DefaultPageSetup.RightMargin.Point
        )

        ' An empty paragraph puts a blank line between the logo and the report text.
        sect.AddParagraph()
        sect.AddParagraph(text)


        Dim renderer As New PdfDocumentRenderer(True)
        renderer.Document = doc

        renderer.RenderDocument()
        ' Permissions and the owner password are applied after rendering and before Save, so the
        ' saved file carries them.
        renderer.PdfDocument.SecuritySettings.PermitAssembleDocument = False
        renderer.PdfDocument.SecuritySettings.PermitModifyDocument = False
        renderer.PdfDocument.SecuritySettings.PermitAnnotations = False
        renderer.PdfDocument.SecuritySettings.OwnerPassword = IniFile.StrLiscense.lLiscenseKey.ToString
        renderer.PdfDocument.Save(savePath)

        doc = Nothing

    End Sub

    Private Sub AppendItemText(awItem As ReportEntry, writer As StringWriter)

        ' The heading code depends on the measurement mode and picks one of two language file
        ' entries.
        If awItem.AwQuick Then
            writer.WriteLine(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000600"))

        Else
            writer.WriteLine(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000623"))
        End If

        writer.WriteLine(String.Format("{0}: {1}", INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000625"), awItem.Batch))
        writer.WriteLine(String.Format("{0}: {1}", INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000626"), awItem.Product))
        writer.WriteLine(String.Format("{0}: {1}", INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000627"), awItem.Comment))
        writer.WriteLine("")
        ' Quick entries show their own dwell and temperature stability. Other entries show the
        ' global humidity and temperature delta settings, and the temperature line reuses label
        ' 000601 in both cases.
        If awItem.AwQuick Then
            writer.WriteLine(String.Format("{0}: {1}{2}", INI.ReadLanguageFile("[form.optionHW4]", "000600"), awItem.Dwell, "[min]"))
            writer.WriteLine(String.Format("{0}: {1}{2}", INI.ReadLanguageFile("[form.optionHW4]", "000601"), awItem.TempStabi, "[°C/min]"))

        Else
            writer.WriteLine(String.Format("{0}: {1}{2}", INI.ReadLanguageFile("[form.optionHW4]", "000602"), IniFile.StrHW4Set.AWQuick.DeltaHAwe, "[Aw/min]"))
            writer.WriteLine(String.Format("{0}: {1}{2}", INI.ReadLanguageFile("[form.optionHW4]", "000601"), IniFile.StrHW4Set.AWQuick.DeltaTAwe, "[°C/min]"))

        End If
        ' Date and time are taken when the report is built, not when the measurement ran. The
        ' measurement time is printed separately below from awItem.Time.
        writer.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000011") + Now.ToLongDateString)
        writer.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000012") + Now.ToLongTimeString)
        writer.WriteLine("")
        writer.WriteLine(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000602") + ": " + awItem.Name)
        writer.WriteLine(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000603") + ": " + awItem.Serial)
        writer.WriteLine(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000606") + ": " + awItem.Time)
        writer.WriteLine(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000607") + ": " + awItem.HumiResult)
        writer.WriteLine(INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000605") + ": " + awItem.TempResult)

    End Sub

    ''' <summary>
    ''' Adds the same closing block once per report: user and station details, software version,
    ''' license, and, when user control is on, the event file path.
    ''' </summary>
    Private Sub AppendFooter(writer As StringWriter)
        writer.WriteLine("______________________________________________________________________")

        writer.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000021"))
        writer.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000022") + sMeName)
        writer.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000023") + sMeDescript)
        writer.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000025") + sUserID)

        writer.WriteLine("______________________________________________________________________")

        writer.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000026"))
        writer.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000015") & GetHW4Version)
        ' The license ID is padded to two digits and the serial to eight digits. For example, ID 5
        ' and serial 1234 print as "05 00001234".
        writer.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000028") & Format(IniFile.StrLiscense.ByLiscenseID, "00") & " " & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000"))

        writer.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000009"))

        'if bUserControl, show eventUserFile
        If IniFile.StrHW4Set.bUserControl Then
            writer.WriteLine(INI.ReadLanguageFile("[form.Option.protocol]", "000001"))
            ' The event file name carries the current four-digit year, so the path printed changes
            ' with the year the report is made.
            writer.WriteLine(IniFile.StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" & Format(Now.Year, "0000") & ".evt")

            writer.WriteLine("______________________________________________________________________")
        End If

    End Sub


End Class

''' <summary>
''' Uses the same logo, font, render and protection steps as PDFAWReport. The body is whatever
''' string was passed to the constructor.
''' </summary>
Public Class PDFCalibrationReport

    Private _Content As String

    Public Sub New(content As String)
        Me._Content = content
    End Sub

    Public Sub CreateTo(savePath As String)

        Dim doc As New Document
        doc.DefaultPageSetup.Orientation = Orientation.Portrait
        If IniFile.StrHW4Set.PDFUseArialUniCodeMS Then
            If Tools.IsFontInstalled("Arial Unicode MS") Then
                doc.Styles("Normal").Font.Name = "Arial Unicode MS"
            End If
        End If

        Dim sect As Section = doc.AddSection

        '表格logo
        Dim jpgPath As String = Path.Combine(
            Path.GetTempPath,
            "ragcalibreportlogo.jpg")
        ' Uses its own temp file name, so the two report types never overwrite each other's cached
        ' header image.
        If File.Exists(jpgPath) = False Then
            My.Resources.Calibration_Report_Header.Save(jpgPath)
        End If
        Dim logo As Shapes.Image = sect.AddImage(ReportImage.FromFile(jpgPath))
        logo.LockAspectRatio = True
        logo.Width = sect.Document.DefaultPageSetup.PageWidth.Point - (
             sect.Document.DefaultPageSetup.LeftMargin.Point + sect.Document.DefaultPageSetup.RightMargin.Point
        )

        sect.AddParagraph()
        ' All content goes into one paragraph after a blank one, exactly as passed in.
        sect.AddParagraph(Me._Content)


        Dim renderer As New PdfDocumentRenderer(True)
        renderer.Document = doc

        renderer.RenderDocument()
        renderer.PdfDocument.SecuritySettings.PermitAssembleDocument = False
        renderer.PdfDocument.SecuritySettings.PermitModifyDocument = False
        renderer.PdfDocument.SecuritySettings.PermitAnnotations = False
        ' As in the other report, the owner password comes from the license key, and restrictions
        ' are set between rendering and saving.
        renderer.PdfDocument.SecuritySettings.OwnerPassword = IniFile.StrLiscense.lLiscenseKey.ToString
        renderer.PdfDocument.Save(savePath)

        doc = Nothing

    End Sub

End Class
