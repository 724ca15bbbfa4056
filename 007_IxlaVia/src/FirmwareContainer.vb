Imports System.Xml
Imports System.IO
Imports System.IO.Compression
Imports System.Xml.Serialization


''' <summary>
''' Saved and loaded with XmlSerializer, so only public read/write properties are stored and the
''' class needs its implicit parameterless constructor.
''' </summary>
Public Class FirmwareContainer
    Public Property CreatorName As String
    Public Property CreationDate As Date
    Public Property CreationSoftware As String
    Public Property CreationSoftwareVersion As String
    Public Property ValidDeviceIDs As String
    Public Property StartChar As String
    Public Property MaxLineLenght As Integer
    ''' <summary>
    ''' This version is the required version if client whants to update from this firmware
    ''' </summary>
    Public Property MinUpdateVersion As String
    Public Property FirmwareFileName As String
    ''' <summary>
    ''' This is the version of this firmware
    ''' </summary>
    Public Property FirmwareVersion As String
    Public Property FirmwareData As String
    ''' <summary>
    ''' Stays -1 when a loaded file has no element for this property, because XmlSerializer only
    ''' sets elements that are present.
    ''' </summary>
    Public Property FlashAdress_Code As Integer = -1
    Public Property FlashAdress_Checksum As Integer = -1

    ''' <summary>
    ''' Import Intel hex-file to firmware
    ''' </summary>
    Public Sub ImportHexFile(ByVal filename As String)
        ' A missing file is silently ignored and leaves the previous name and data in place.
        If File.Exists(filename) Then
            FirmwareFileName = Path.GetFileName(filename)
            FirmwareData = File.ReadAllText(filename)
        End If
    End Sub

    Public Shared Function LoadFromFile(ByVal fileName As String) As FirmwareContainer
        ' Returns Nothing when the file does not exist; the default instance only supplies the
        ' type.
        Return DeSerializeFromCompressedXML(Of FirmwareContainer)(fileName, New FirmwareContainer)
    End Function

    ''' <summary>
    ''' Load firmware from byte array
    ''' </summary>
    Public Shared Function LoadFromStream(ByVal data() As Byte) As FirmwareContainer
        ' There is no existence check here, and the data must start with the same two header
        ' bytes.
        Return DeSerializeFromCompressedXML(Of FirmwareContainer)(data, New FirmwareContainer)
    End Function

    Public Shared Sub SaveToFile(ByVal saveToFileName As String, ByVal firmware As FirmwareContainer)
        SerializeToCompressedXML(Of FirmwareContainer)(saveToFileName, firmware)
    End Sub

    ''' <summary>
    ''' This procedure stores a class to a compressed XML-file
    ''' </summary>
    Private Shared Sub SerializeToCompressedXML(Of T)(ByVal fileName As String, ByVal instance As T)
        ' FileMode.Create overwrites any existing file.
        Dim zlibStream As IO.Stream = New FileStream(fileName, FileMode.Create)

        ' Add zlib header
        Const zlibMagicNumber1 As Byte = &H5F
        ' Readers skip exactly two bytes before inflating, so the header must stay two bytes long.
        Const zlibMagicNumber2 As Byte = CByte(13)
        zlibStream.WriteByte(zlibMagicNumber1)
        zlibStream.WriteByte(zlibMagicNumber2)

        ' Add compression stream with writer
        zlibStream = New DeflateStream(zlibStream, CompressionMode.Compress)

        ' serialize the instance into the zlib stream
        Dim formatter As New XmlSerializer(instance.GetType)
        Dim writer As XmlTextWriter
        ' Nothing as the encoding makes the writer use UTF-8.
        writer = New XmlTextWriter(zlibStream, Nothing)
        writer.Formatting = Formatting.Indented
        writer.Indentation = 4
        writer.IndentChar = " "c

        formatter.Serialize(writer, instance)

        writer.Close()
        zlibStream.Close() ' close explicit so checksum is written
    End Sub

    ''' <summary>
    ''' This procedure loads a class from a compressed XML-file
    ''' </summary>
    Private Shared Function DeSerializeFromCompressedXML(Of T)(ByVal fileName As String, ByVal defaultInstance As T) As T
        Dim instance As T
        Dim reader As XmlTextReader = Nothing

        ' A missing file gives Nothing, not the default instance.
        If IO.File.Exists(fileName) Then
            Dim zlibStream As IO.Stream
            zlibStream = New FileStream(fileName, FileMode.Open, FileAccess.Read)
            Try
                ' add decompression stream with reader
                zlibStream.ReadByte() ' drop header
                zlibStream.ReadByte()
                zlibStream = New DeflateStream(zlibStream, CompressionMode.Decompress)

                ' deserialize the instance from the zlib stream
                Dim formatter As New XmlSerializer(defaultInstance.GetType)
                reader = New XmlTextReader(zlibStream)
                ' Stops DTDs and external entities from being fetched while reading.
                reader.XmlResolver = Nothing
                instance = formatter.Deserialize(reader)

                reader.Close()
            Finally
                If zlibStream IsNot Nothing Then zlibStream.Close() ' close explicit so checksum is checked
            End Try
        Else
            instance = Nothing
        End If
        Return instance
    End Function

    ''' <summary>
    ''' This procedure loads a class from bytearray
    ''' </summary>
    Private Shared Function DeSerializeFromCompressedXML(Of T)(ByVal data() As Byte, ByVal defaultInstance As T) As T
        Dim instance As T
        Dim reader As XmlTextReader = Nothing

        Dim zlibStream As IO.Stream
        zlibStream = New MemoryStream(data)

        ' add decompression stream with reader
        zlibStream.ReadByte() ' drop header
        zlibStream.ReadByte()
        zlibStream = New DeflateStream(zlibStream, CompressionMode.Decompress)

        ' deserialize the instance from the zlib stream
        Dim formatter As New XmlSerializer(defaultInstance.GetType)
        reader = New XmlTextReader(zlibStream)
        reader.XmlResolver = Nothing
        instance = formatter.Deserialize(reader)

        reader.Close()
        If zlibStream IsNot Nothing Then zlibStream.Close() ' close explicit so checksum is checked
        Return instance
    End Function
End Class
