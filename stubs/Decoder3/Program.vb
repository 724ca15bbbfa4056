' Plain stand-in for the log decoder decoder3.exe that JaldaTro's Model.Decode.DecodeLogfile runs
' from ND beside HW4's INI file:   mono decoder3.exe "<log file>"
' It reads the log file as the FG2 download writes it (stubs/NetDongle: records of tagged values,
' each the device time, tag &HBF with two-second steps since 1.1.1998 as a big-endian integer,
' then per channel a float tag, the channel number, with a big-endian single) and writes
' "<log file name>.csv" beside it in the layout that Decode.ParseCSVFile reads: the header
' "No;Date;Channel 1;..." and per record its number, "dd.MM.yyyy HH:mm:ss" and the values with a
' decimal comma, separated by ";".
Imports System.Globalization

Public Module Program

    Public Function Main(ByVal Args() As String) As Integer
        If Args.Length < 1 OrElse Not IO.File.Exists(Args(0)) Then
            Console.Error.WriteLine("usage: decoder3.exe <log file>")
            Return 1
        End If
        Dim Data() As Byte = IO.File.ReadAllBytes(Args(0))
        Dim Rows As New List(Of KeyValuePair(Of Date, SortedDictionary(Of Integer, Single)))
        Dim i As Integer = 0
        Do While i < Data.Length
            Dim Tag As Byte = Data(i)
            Dim Size As Integer = If(Tag >= &HC0, 2, 4)
            If i + Size >= Data.Length Then Exit Do
            Dim Value(3) As Byte
            For k As Integer = 0 To Size - 1
                Value(3 - k) = Data(i + 1 + k)
            Next
            If Tag = &HBF Then
                Rows.Add(New KeyValuePair(Of Date, SortedDictionary(Of Integer, Single))(#1/1/1998#.AddSeconds(BitConverter.ToInt32(Value, 0) * 2.0), New SortedDictionary(Of Integer, Single)))
            ElseIf Tag < 127 AndAlso Rows.Count > 0 Then
                Rows(Rows.Count - 1).Value(Tag) = BitConverter.ToSingle(Value, 0)
            End If
            i += 1 + Size
        Loop
        Dim Channels As Integer = If(Rows.Count = 0, 0, Rows.Max(Function(r) If(r.Value.Count = 0, 0, r.Value.Keys.Max + 1)))
        Dim Comma As New NumberFormatInfo With {.NumberDecimalSeparator = ","}
        Dim Lines As New List(Of String) From {"No;Date" & String.Concat(Enumerable.Range(1, Channels).Select(Function(c) ";Channel " & c))}
        For r As Integer = 0 To Rows.Count - 1
            Dim Row As KeyValuePair(Of Date, SortedDictionary(Of Integer, Single)) = Rows(r)
            Lines.Add((r + 1) & ";" & Row.Key.ToString("dd.MM.yyyy HH:mm:ss", CultureInfo.InvariantCulture) &
                      String.Concat(Enumerable.Range(0, Channels).Select(Function(c) ";" & If(Row.Value.ContainsKey(c), Row.Value(c).ToString("0.00", Comma), ""))))
        Next
        Dim Csv As String = IO.Path.Combine(IO.Path.GetDirectoryName(IO.Path.GetFullPath(Args(0))), IO.Path.GetFileNameWithoutExtension(Args(0)) & ".csv")
        IO.File.WriteAllLines(Csv, Lines)
        Console.WriteLine("{0} records of {1} channels: {2}", Rows.Count, Channels, Csv)
        Return 0
    End Function

End Module
