Imports MigraDocCore.DocumentObjectModel.MigraDoc.DocumentObjectModel.Shapes

''' <summary>
''' Images of the PDF reports and printouts. MigraDocCore takes an image as an IImageSource where
''' MigraDoc took a file name; the first call sets ImageSharp as the library's image reader.
''' </summary>
Friend Module ReportImage

    Friend Function FromFile(ByVal path As String) As ImageSource.IImageSource
        If ImageSource.ImageSourceImpl Is Nothing Then
            ImageSource.ImageSourceImpl = New PdfSharpCore.Utils.ImageSharpImageSource(Of SixLabors.ImageSharp.PixelFormats.Rgba32)()
        End If
        Return ImageSource.FromFile(path)
    End Function

End Module
