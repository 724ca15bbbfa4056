' Gathers shared helper routines: compressed XML (de)serialization, Base64 with "|" as padding,
' culture-tolerant number parsing, font and printer queries, Windows string resources, and ISO
' 8601 week numbers. A private constructor run once through the shared _Me field fills the two
' NumberFormatInfo objects that GetSingleFromString needs, so they are ready before any shared
' member is used. FileListView is a details ListView that lists log-type files of a directory, and
' MenuItemView is a MenuItem that also carries a View value.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports System.IO.Compression
Imports System.Runtime.InteropServices
Imports System.Text

Imports CSharpClasses

Public NotInheritable Class Tools

#Region " User32 String "
  ''' <summary>
  ''' Each value is passed as the string resource ID given to LoadString; the member name is the
  ''' fallback text.
  ''' </summary>
  Public Enum User32Strings As UInteger
    Ok = 800
    Cancel = 801
  End Enum

  Private Declare Auto Function GetModuleHandle Lib "kernel32.dll" Alias "GetModuleHandle" (ByVal lpModuleName As String) As IntPtr
  Private Declare Auto Function LoadString Lib "user32.dll" Alias "LoadString" (ByVal hInstance As IntPtr, ByVal uID As UInteger, ByVal lpBuffer As StringBuilder, ByVal nBufferMax As Integer) As Integer
#End Region

#Region " Singelton Setup "
  ''' <summary>
  ''' The instance itself is never used; creating it runs the constructor that fills the shared
  ''' number formats.
  ''' </summary>
  Private Shared _Me As New Tools
  Private Sub New()
    _PointDecimal = New Globalization.NumberFormatInfo()
    _PointDecimal.NumberDecimalSeparator = "."
    _CommaDecimal = New Globalization.NumberFormatInfo()
    _CommaDecimal.NumberDecimalSeparator = ","
  End Sub


#End Region

#Region " Serialisation / Deserialisation "

  ''' <summary>
  ''' Chain: XmlSerializer, then XmlTextWriter, then DeflateStream, then MemoryStream; the
  ''' serializer uses the runtime type of instance, not T.
  ''' </summary>
  Public Shared Function SerializeToCompressedXML(Of T)(ByVal instance As T) As Byte()
    Using file As New MemoryStream
      Using defStream As New DeflateStream(file, CompressionMode.Compress)
        Dim ser As New XmlSerializer(instance.GetType)
        Dim writer As New XmlTextWriter(defStream, Nothing)
        ser.Serialize(writer, instance)
        writer.Close()
        Return file.ToArray()
      End Using
    End Using
  End Function
  ''' <summary>
  ''' defaultInstance is only used for its runtime type, so it must not be Nothing; it is not
  ''' returned when decoding fails, and any exception passes to the caller.
  ''' </summary>
  Public Shared Function DeSerializeFromCompressedXML(Of T)(ByVal data As Byte(), ByVal defaultInstance As T) As T
    Dim reader As XmlTextReader = Nothing
    Using file As New System.IO.MemoryStream(data)
      Using defStream As New System.IO.Compression.DeflateStream(file, CompressionMode.Decompress)
        Dim ser As New XmlSerializer(defaultInstance.GetType)
        reader = New XmlTextReader(defStream)
        Dim retv As T = CType(ser.Deserialize(reader), T)
        reader.Close()
        Return retv
      End Using
    End Using

  End Function

#End Region

#Region " EncodeBase64String / DecoceBase64String "
  ''' <summary>
  ''' Padding "=" becomes "|", so "ab" encodes to "YWI=" and is returned as "YWI|";
  ''' DecoceBase64String reverses the swap.
  ''' </summary>
  Public Shared Function EncodeBase64String(ByVal inStr As String) As String
    If String.IsNullOrEmpty(inStr) Then
      Return ""
    Else
      'Encoden eines Strings als Base64
      Return Convert.ToBase64String(Encoding.UTF8.GetBytes(inStr)).Replace("="c, "|"c)
    End If
  End Function
  ''' <summary>
  ''' Null and empty arrays both give "", so DecoceBase64StringAsByteArray later returns Nothing for
  ''' them, not an empty array.
  ''' </summary>
  Public Shared Function EncodeBase64String(ByVal bytes As Byte()) As String
    If bytes Is Nothing Then
      Return ""
    ElseIf bytes.Length = 0 Then
      Return ""
    Else
      'Encoden eines Strings als Base64
      Return Convert.ToBase64String(bytes).Replace("="c, "|"c)
    End If
  End Function
  ''' <summary>
  ''' The input must be text produced by EncodeBase64String or plain Base64; anything else makes
  ''' FromBase64String throw.
  ''' </summary>
  Public Shared Function DecoceBase64String(ByVal inStr As String) As String
    If String.IsNullOrEmpty(inStr) Then
      Return ""
    Else
      'Decode den Base64 String zurück
      Dim bytes As Byte() = Convert.FromBase64String(inStr.Replace("|"c, "="c))
      Return Encoding.UTF8.GetString(bytes)
    End If
  End Function
  Public Shared Function DecoceBase64StringAsByteArray(ByVal inStr As String) As Byte()
    If String.IsNullOrEmpty(inStr) Then
      Return Nothing
    Else
      'Decode den Base64 String zurück
      Return Convert.FromBase64String(inStr.Replace("|"c, "="c))
    End If
  End Function
#End Region

#Region " Decimal "
  Private Shared _PointDecimal As Globalization.NumberFormatInfo
  Private Shared _CommaDecimal As Globalization.NumberFormatInfo
  ''' <summary>
  ''' Tries the current culture, then ".", then ","; the Float style allows no thousands separator,
  ''' so "2,5" under a point culture fails the first two tries and parses as 2.5 on the third.
  ''' </summary>
  Public Shared Function GetSingleFromString(ByVal value As String, ByVal errValue As Single) As Single
    Dim ret As Single = Single.NaN
    If Single.TryParse(value, Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, ret) Then
      Return ret
    ElseIf Single.TryParse(value, Globalization.NumberStyles.Float, _PointDecimal, ret) Then
      Return ret
    ElseIf Single.TryParse(value, Globalization.NumberStyles.Float, _CommaDecimal, ret) Then
      Return ret
    Else
      Return errValue
    End If
  End Function
  ''' <summary>
  ''' Only the current culture is tried, so "1.000" in a point-decimal culture fails and returns
  ''' errValue.
  ''' </summary>
  Public Shared Function GetIntegerFromString(ByVal value As String, ByVal errValue As Integer) As Integer
    Dim ret As Integer = 0
    If Integer.TryParse(value, Globalization.NumberStyles.Integer, Globalization.CultureInfo.CurrentCulture, ret) Then
      Return ret
    Else
      Return errValue
    End If
  End Function
#End Region

#Region " Check if given Font is Installed "
  ''' <summary>
  ''' GDI+ substitutes another family when the name is unknown, so a name that differs from the
  ''' request means the font is missing; the comparison ignores case.
  ''' </summary>
  Public Shared Function IsFontInstalled(ByVal fontName As String) As Boolean
    Using testFont = New Font(fontName, 8)
      Return fontName.Equals(testFont.Name, StringComparison.InvariantCultureIgnoreCase)
    End Using
  End Function
#End Region

#Region " Get system Strings "
  Public Shared Function GetSystemString(ByVal str As User32Strings) As String
    Return Tools.Load("user32.dll", CType(str, UInteger), str.ToString())
  End Function
  ''' <summary>
  ''' GetModuleHandle only finds a module already loaded in this process; if it is not loaded, or
  ''' the ID has no string, DefaultText is returned.
  ''' </summary>
  Private Shared Function Load(ByVal libraryName As String, ByVal Ident As UInteger, ByVal DefaultText As String) As String
    Dim hInstance As IntPtr = GetModuleHandle(libraryName)
    If hInstance <> IntPtr.Zero Then
      ' Capacity and nBufferMax are both 1024, so a longer resource string is cut to fit.
      Dim sb As New StringBuilder(1024)
      If LoadString(hInstance, Ident, sb, 1024) > 0 Then
        Return sb.ToString()
      Else
        Return DefaultText
      End If
    Else
      Return DefaultText
    End If
  End Function
#End Region

#Region " Week Number "
  ''' <summary>
  ''' Shifting Monday to Wednesday forward by three days puts them on the Thursday to Saturday of
  ''' the same week, so the week is counted in the year that holds its Thursday, as ISO 8601
  ''' requires.
  ''' </summary>
  Public Shared Function GetISO8601WeekNumber(value As Date) As Integer
    Dim day As DayOfWeek = Globalization.CultureInfo.InvariantCulture.Calendar.GetDayOfWeek(value)
    If day >= DayOfWeek.Monday AndAlso day <= DayOfWeek.Wednesday Then
      value = value.AddDays(3.0)
    End If
    Return Globalization.CultureInfo.InvariantCulture.Calendar.GetWeekOfYear(value, Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday)
  End Function
#End Region

#Region " Get Printerslist "
  ''' <summary>
  ''' On an error the exception is logged and the printers read so far are returned, so the result
  ''' is never Nothing.
  ''' </summary>
  Public Shared Function GetPrinterList() As List(Of String)
    Dim ret As New List(Of String)
    Try
      For Each item In Drawing.Printing.PrinterSettings.InstalledPrinters
        ret.Add(CStr(item))
      Next item
    Catch ex As Exception
      Call Var.Event_Logg(ex)
    End Try
    Return ret
  End Function
#End Region

End Class

Friend Class FileListView
  Inherits ListView
  ''' <summary>
  ''' Image 0 (DOC) and image 1 (EXE) are added in that order; ShowFiles depends on these indexes.
  ''' </summary>
  Public Sub New()
    Try
      'Initialisieren
      Me.View = View.Details
      'Set the Image of the File, indexed to the Extension
      Dim imageList As New ImageList
      With imageList.Images
        .Add(New Bitmap(Var.AppDirectory & "/picture/DOC.BMP"))
        .Add(New Bitmap(Var.AppDirectory & "/picture/EXE.BMP"))
      End With
      Me.SmallImageList = imageList
      Me.LargeImageList = imageList

      With Me.Columns
        'Dateiname anzeigen
        .Add(Var.INI.ReadLanguageFile("[form.Explorer]", "000050"), 180, HorizontalAlignment.Left)
        'Dateigrösse anzeigen
        .Add(Var.INI.ReadLanguageFile("[form.Explorer]", "000051"), 70, HorizontalAlignment.Right)
        'Dateidatum anzeigen
        .Add(Var.INI.ReadLanguageFile("[form.Explorer]", "000052"), 100, HorizontalAlignment.Left)
      End With
    Catch ex As Exception
      Call Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Stores the directory in Var.strDirectoryUnit before listing, then rebuilds the items from
  ''' scratch.
  ''' </summary>
  Public Sub ShowFiles(ByVal strDirectory As String)
    Try
      Var.strDirectoryUnit = strDirectory
      Me.Items.Clear()
      Dim dirinfo As New System.IO.DirectoryInfo(strDirectory)
      Dim arrFIFiles As System.IO.FileInfo() = Nothing
      ' Files are listed grouped by pattern in this fixed order: XLS, LOG, EVT, DAT, TXT, EXE,
      ' ERR.
      For A As Integer = 0 To 6
        arrFIFiles = Nothing
        Try
          If A = 0 Then arrFIFiles = dirinfo.GetFiles("*.XLS")
          If A = 1 Then arrFIFiles = dirinfo.GetFiles("*.LOG")
          If A = 2 Then arrFIFiles = dirinfo.GetFiles("*.EVT")
          If A = 3 Then arrFIFiles = dirinfo.GetFiles("*.DAT")
          If A = 4 Then arrFIFiles = dirinfo.GetFiles("*.TXT")
          If A = 5 Then arrFIFiles = dirinfo.GetFiles("*.EXE")
          If A = 6 Then arrFIFiles = dirinfo.GetFiles("*.ERR")
        Catch
          ' A failure, for example a missing directory, ends the method silently and keeps the
          ' items already added from earlier patterns.
          Exit Sub
        End Try
        If arrFIFiles IsNot Nothing Then
          For Each fi As System.IO.FileInfo In arrFIFiles

            Dim item As New ListViewItem(fi.Name)
            ' Only .EXE gets image 1; every other listed extension uses image 0.
            Select Case System.IO.Path.GetExtension(fi.Name).ToUpper()
              Case ".EXE"
                item.ImageIndex = 1
              Case Else
                item.ImageIndex = 0
            End Select

            ' "N0" gives whole bytes with group separators, such as 12,345 in a comma-grouping
            ' culture.
            item.SubItems.Add(fi.Length.ToString("N0")) 'Dateigrösse der Liste hinzufügen
            item.SubItems.Add(Format(fi.LastWriteTime, "Short Date") & " " & Format(fi.LastWriteTime, "Short Time")) 'Änderungsdatum der Datei anzeigen

            ' Letters are appended in the order A, H, R, S, so an archived read-only file shows
            ' "AR".
            Dim strAttributeText As String = ""
            If (fi.Attributes And System.IO.FileAttributes.Archive) <> 0 Then strAttributeText &= "A"
            If (fi.Attributes And System.IO.FileAttributes.Hidden) <> 0 Then strAttributeText &= "H"
            If (fi.Attributes And System.IO.FileAttributes.ReadOnly) <> 0 Then strAttributeText &= "R"
            If (fi.Attributes And System.IO.FileAttributes.System) <> 0 Then strAttributeText &= "S"

            item.SubItems.Add(strAttributeText) 'Dateieigenschaften einstellen
            Me.Items.Add(item)
          Next fi
        End If

      Next A
    Catch ex As Exception
      Call Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

End Class

''' <summary>
''' Replacement für MenuItem mit der Möglichkeit, die Darstellung des Menüs zu ändern 
''' </summary>
''' <remarks></remarks>
Friend Class MenuItemView
  Inherits MenuItem

  ''' <summary>
  ''' Display format
  ''' </summary>
  ''' <remarks></remarks>
  Public View As View

  ''' <summary>
  ''' The View field keeps its enum default until a caller assigns it.
  ''' </summary>
  Public Sub New()
  End Sub
End Class
