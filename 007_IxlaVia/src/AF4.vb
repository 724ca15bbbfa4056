' Models AF4 device memory as nested classes, each owning one block of device addresses as a
' private byte array: 256-byte blocks at 0, &H200 and &H300, a 1024-byte settings block at 1024,
' and six 1024-byte lookup tables from &H4000 to &H5400. Typed properties read and write fixed
' offsets in those arrays, so edits stay local until the bytes are sent. A read starts with
' ReadCommand's "ERD" text, and SetData then parses the semicolon-separated reply into the array.
' WriteCommand returns one "EWR" per 32-byte chunk text from GetData, and the tables pack Entries
' into the array when WriteCommand is read. DeviceTest carries a test request.
Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Text
Imports System.Xml.Serialization
''' <summary>
''' The device class itself holds only constructors. All memory layouts, their read and write texts
''' and the test command live in the nested classes below, and each of those classes keeps its own
''' byte image.
''' </summary>
<Serializable()> _
Public Class AF4
    Inherits DeviceBase


#Region "Konstrukturen"
    ''' <summary>
    ''' Parameterless form with a blank space as the device ID. All three constructors pass the same
    ''' trailing 1 to DeviceBase, so they differ only in the port and addressing details they
    ''' supply.
    ''' </summary>
    Public Sub New()
        MyBase.New(" "c, 1)
    End Sub
    ''' <summary>
    ''' Full form: port type, port address, device ID, bus address and slave flag go unchanged to
    ''' the matching DeviceBase constructor.
    ''' </summary>
    Public Sub New(ByVal Port As Communication.ePortType, ByVal PortAddress As String, ByVal DeviceID As Char, ByVal DeviceAddress As Integer, ByVal Slave As Boolean)
        MyBase.New(Port, PortAddress, DeviceID, DeviceAddress, Slave, 1)
    End Sub
    ''' <summary>
    ''' Form that sets only the device ID and leaves the rest to the matching DeviceBase
    ''' constructor.
    ''' </summary>
    Public Sub New(ByVal DeviceID As Char)
        MyBase.New(DeviceID, 1)
    End Sub
#End Region


#Region "Spezial Device-Einstellungen"

#Region "LookupTable"

#Region "LookupPressureFactor"

    ''' <summary>
    ''' Factor Device
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Class LookUpPFact
        Implements IReadProperty, IWriteProperty
        ''' <summary>
        ''' Start address of this table in device memory. &amp;H5400 is 21504, and the request texts
        ''' print it as five decimal digits. The six tables sit 1024 bytes apart from &amp;H4000 to
        ''' &amp;H5400, so each owns exactly one Data-sized block and no two overlap.
        ''' </summary>
        Const Address As Integer = &H5400&
        ''' <summary>
        ''' Raw image of the table. 1024 bytes hold 128 entries of 8 bytes each, which matches the
        ''' 128 slots of Entries. SetData fills it, and so does reading WriteCommand. GetData only
        ''' sends what is in it at that moment.
        ''' </summary>
        Private Data(1023) As Byte
        ReadOnly Property ReadCommand() As String
            Get
                ' Read request naming start address and byte count, here "ERD 0;21504;1024;". The
                ' 000 format sets a minimum width, so the count still prints all four digits.
                Return String.Format("ERD 0;{0:00000};{1:000};", Address, Data.Length)
            End Get
        End Property
        ''' <summary>
        ''' Parses the reply into Data and then rebuilds Entries from the whole image. The two steps
        ''' share one Try, so a failure in the first leaves Entries untouched. The parameter is
        ''' ByRef only to satisfy the interface, and the text is not changed.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                ' The reply ends with a separator, so the last split element is empty and the loop
                ' bound skips it. For example, "12;0;255;" gives four elements and three bytes.
                Dim Args() As String = DataString.Split(";")
                ' Bytes past the reply's length keep their earlier values. An empty reply changes
                ' no byte at all, but Entries is still rebuilt from the old image.
                For i As Integer = 0 To Args.Length - 2
                    ' A field above 255 or one that is not a number makes Byte.Parse throw. So
                    ' does a reply with more than 1024 numbers, when the index runs past Data. In
                    ' each case the bytes already parsed stay written.
                    Me.Data(i) = Byte.Parse(Args(i))
                Next
                Dim list As New List(Of AF4.LutEntry)
                ' Walks all 128 slots of 8 bytes. Slot i starts at byte i*8, so slot 5 reads bytes
                ' 40 to 47.
                For i As Integer = 0 To (Data.Length \ 8) - 1
                    Dim bytes(7) As Byte
                    Array.Copy(Data, i * 8, bytes, 0, 8)
                    Dim entry As New LutEntry(bytes)
                    ' A slot counts as empty when its Index is not below the marker, which
                    ' includes the marker itself and NaN, because comparisons with NaN are false.
                    ' Empty slots are dropped, so Entries keeps only used entries, in device
                    ' order.
                    If entry.Index < LookUpFlow.INVALID_VALUE Then
                        list.Add(entry)
                    End If
                Next
                ' Replaces the whole array. After a read, Entries may hold anywhere from 0 to 128
                ' items, and WriteCommand refills the missing slots with the marker.
                Entries = list.ToArray
            Catch ex As Exception
                ' Errors go to Communication.ExceptionHandling instead of being thrown, so the
                ' caller gets a normal return even when nothing was parsed.
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub
        ''' <summary>
        ''' Starts with 128 slots, which the constructor fills with marker entries, so a new table
        ''' reads as entirely empty.
        ''' </summary>
        Public Property Entries() As AF4.LutEntry() = New AF4.LutEntry(127) {}
        ''' <summary>
        ''' Hidden from the property grid. Reading this property changes Data as a side effect.
        ''' </summary>
        <Browsable(False)> _
        ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Reading this property packs Entries back into Data. It therefore has to be read
                ' before GetData, or the chunk texts carry the last received bytes instead of the
                ' edited entries.
                For i As Integer = 0 To (Data.Length \ 8) - 1
                    ' Only the first 128 items of Entries fit. Any slot at or past Entries.Length
                    ' gets the marker in both halves, so a list of 3 entries writes slots 3 to 127
                    ' as empty.
                    If Me.Entries.Length > i Then
                        Array.Copy(Me.Entries(i).GetBytes, 0, Data, i * 8, 8)
                    Else
                        ' BitConverter yields the marker's 4 bytes in platform byte order, the
                        ' same order LutEntry reads, so SetData recognises these slots as empty on
                        ' the next read.
                        Dim tempCopy() As Byte = BitConverter.GetBytes(LookUpFlow.INVALID_VALUE)
                        Array.Copy(tempCopy, 0, Data, i * 8, 4)
                        Array.Copy(tempCopy, 0, Data, i * 8 + 4, 4)
                    End If
                Next
                ' ceil(1024 / 32) is 32. That gives one "EWR" for each chunk text GetData builds,
                ' and both arrays have 32 elements.
                Dim size As Integer = CInt(Math.Ceiling(Data.Length / 32))
                Dim wr(size - 1) As String
                For i As Integer = 0 To size - 1
                    wr(i) = "EWR"
                Next
                Return wr
            End Get
        End Property
        ''' <summary>
        ''' Splits Data into 32-byte chunks. Each text holds the chunk's start address and then its
        ''' bytes, so chunk 1 starts with "0;21536;" followed by 32 three-digit values.
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim size As Integer = CInt(Math.Ceiling(Data.Length / 32))
            Dim result(size - 1) As String
            For i As Integer = 0 To size - 1
                ' The address advances 32 per chunk: 21504, 21536, and so on up to 21504 + 31*32 =
                ' 22496.
                Dim tempstr As String = String.Format("0;{0:00000};", Address + i * 32)
                For idx As Integer = 0 To 31
                    Dim index As Integer = i * 32 + idx
                    ' Stops at the buffer end if the length were not a multiple of 32. Here 1024
                    ' is exactly 32 chunks of 32 bytes.
                    If index < Data.Length Then
                        ' Each byte is written as three digits plus a separator, so 7 becomes
                        ' "007;" and 255 becomes "255;".
                        tempstr &= String.Format("{0:000};", Data(index))
                    Else
                        Exit For
                    End If
                Next
                result(i) = tempstr
            Next
            Return result
        End Function
        ''' <summary>
        ''' Fills all 128 slots with marker entries. Data itself stays all zero until SetData or
        ''' WriteCommand fills it.
        ''' </summary>
        Public Sub New()
            For idx As Integer = 0 To UBound(Entries)
                Entries(idx) = New LutEntry With {.Index = LookUpFlow.INVALID_VALUE, .Value = LookUpFlow.INVALID_VALUE}
            Next
        End Sub
    End Class
    ''' <summary>
    ''' This Lookup-Table is ised for the user to adjust the sensor
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Class LookUpUserAdjust
        Implements IReadProperty, IWriteProperty
        ''' <summary>
        ''' &amp;H5000 is 20480. This block ends exactly where the LookUpPFact block at 21504
        ''' begins.
        ''' </summary>
        Const Address As Integer = &H5000&
        ''' <summary>
        ''' The same 1024-byte image of 128 eight-byte entries as every table here.
        ''' </summary>
        Private Data(1023) As Byte
        ReadOnly Property ReadCommand() As String
            Get
                ' Gives "ERD 0;20480;1024;".
                Return String.Format("ERD 0;{0:00000};{1:000};", Address, Data.Length)
            End Get
        End Property
        ''' <summary>
        ''' Same parse as LookUpPFact: the bytes first, then Entries rebuilt from all 128 slots. A
        ''' throw in either step is reported, not raised.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                Dim Args() As String = DataString.Split(";")
                ' The element after the last separator is empty and skipped. A short reply leaves
                ' the later bytes unchanged.
                For i As Integer = 0 To Args.Length - 2
                    Me.Data(i) = Byte.Parse(Args(i))
                Next
                Dim list As New List(Of AF4.LutEntry)
                For i As Integer = 0 To (Data.Length \ 8) - 1
                    Dim bytes(7) As Byte
                    Array.Copy(Data, i * 8, bytes, 0, 8)
                    Dim entry As New LutEntry(bytes)
                    ' Compares against the marker shared on LookUpFlow, so all six tables agree on
                    ' what an empty slot is.
                    If entry.Index < LookUpFlow.INVALID_VALUE Then
                        list.Add(entry)
                    End If
                Next
                ' Entries now lists only used slots, and its length is the number of points the
                ' table holds.
                Entries = list.ToArray
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub
        Public Property Entries() As AF4.LutEntry() = New AF4.LutEntry(127) {}
        <Browsable(False)> _
        ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' This getter serialises Entries into Data, slot i at byte i*8. GetData afterwards
                ' sends the result.
                For i As Integer = 0 To (Data.Length \ 8) - 1
                    If Me.Entries.Length > i Then
                        Array.Copy(Me.Entries(i).GetBytes, 0, Data, i * 8, 8)
                    Else
                        Dim tempCopy() As Byte = BitConverter.GetBytes(LookUpFlow.INVALID_VALUE)
                        Array.Copy(tempCopy, 0, Data, i * 8, 4)
                        Array.Copy(tempCopy, 0, Data, i * 8 + 4, 4)
                    End If
                Next
                ' 32 "EWR" strings, one per chunk of GetData.
                Dim size As Integer = CInt(Math.Ceiling(Data.Length / 32))
                Dim wr(size - 1) As String
                For i As Integer = 0 To size - 1
                    wr(i) = "EWR"
                Next
                Return wr
            End Get
        End Property
        ''' <summary>
        ''' Chunk texts start at 20480 and step by 32.
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim size As Integer = CInt(Math.Ceiling(Data.Length / 32))
            Dim result(size - 1) As String
            For i As Integer = 0 To size - 1
                ' Chunk i addresses 20480 + 32*i, so the last chunk starts at 21472.
                Dim tempstr As String = String.Format("0;{0:00000};", Address + i * 32)
                For idx As Integer = 0 To 31
                    Dim index As Integer = i * 32 + idx
                    If index < Data.Length Then
                        tempstr &= String.Format("{0:000};", Data(index))
                    Else
                        Exit For
                    End If
                Next
                result(i) = tempstr
            Next
            Return result
        End Function
        ''' <summary>
        ''' Every one of the 128 slots starts as a marker entry, so a fresh object reports an empty
        ''' table.
        ''' </summary>
        Public Sub New()
            For idx As Integer = 0 To UBound(Entries)
                Entries(idx) = New LutEntry With {.Index = LookUpFlow.INVALID_VALUE, .Value = LookUpFlow.INVALID_VALUE}
            Next
        End Sub
    End Class
    ''' <summary>
    ''' This Lookup-Table is ised for the original from the Factory
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Class LookUpOrigAdjust
        Implements IReadProperty, IWriteProperty
        ''' <summary>
        ''' &amp;H4C00 is 19456, the 1024-byte block just below LookUpUserAdjust.
        ''' </summary>
        Const Address As Integer = &H4C00&
        ''' <summary>
        ''' Image of 128 eight-byte entries, filled by SetData or by reading WriteCommand.
        ''' </summary>
        Private Data(1023) As Byte
        ReadOnly Property ReadCommand() As String
            Get
                ' Gives "ERD 0;19456;1024;".
                Return String.Format("ERD 0;{0:00000};{1:000};", Address, Data.Length)
            End Get
        End Property
        ''' <summary>
        ''' If parsing fails partway, the bytes already written stay in Data while Entries keeps its
        ''' previous content. The two can then disagree until the next successful read or until
        ''' WriteCommand rewrites Data from Entries.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                Dim Args() As String = DataString.Split(";")
                ' Skips the empty element after the final separator.
                For i As Integer = 0 To Args.Length - 2
                    Me.Data(i) = Byte.Parse(Args(i))
                Next
                Dim list As New List(Of AF4.LutEntry)
                For i As Integer = 0 To (Data.Length \ 8) - 1
                    Dim bytes(7) As Byte
                    Array.Copy(Data, i * 8, bytes, 0, 8)
                    Dim entry As New LutEntry(bytes)
                    ' Slots whose Index is not below the shared marker are treated as empty and
                    ' left out.
                    If entry.Index < LookUpFlow.INVALID_VALUE Then
                        list.Add(entry)
                    End If
                Next
                ' After this, Entries holds only the used slots.
                Entries = list.ToArray
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub
        Public Property Entries() As AF4.LutEntry() = New AF4.LutEntry(127) {}
        <Browsable(False)> _
        ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Rebuilds the whole image from Entries before anything is sent. Items past index
                ' 127 are left out, and missing ones become marker slots.
                For i As Integer = 0 To (Data.Length \ 8) - 1
                    If Me.Entries.Length > i Then
                        Array.Copy(Me.Entries(i).GetBytes, 0, Data, i * 8, 8)
                    Else
                        ' The marker's bytes go into both halves of an unused slot.
                        Dim tempCopy() As Byte = BitConverter.GetBytes(LookUpFlow.INVALID_VALUE)
                        Array.Copy(tempCopy, 0, Data, i * 8, 4)
                        Array.Copy(tempCopy, 0, Data, i * 8 + 4, 4)
                    End If
                Next
                ' 32 chunks of 32 bytes, one "EWR" each.
                Dim size As Integer = CInt(Math.Ceiling(Data.Length / 32))
                Dim wr(size - 1) As String
                For i As Integer = 0 To size - 1
                    wr(i) = "EWR"
                Next
                Return wr
            End Get
        End Property
        ''' <summary>
        ''' Returns the 32 chunk texts for this table.
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim size As Integer = CInt(Math.Ceiling(Data.Length / 32))
            Dim result(size - 1) As String
            For i As Integer = 0 To size - 1
                ' Chunk addresses run 19456, 19488, and so on up to 20448.
                Dim tempstr As String = String.Format("0;{0:00000};", Address + i * 32)
                For idx As Integer = 0 To 31
                    Dim index As Integer = i * 32 + idx
                    If index < Data.Length Then
                        tempstr &= String.Format("{0:000};", Data(index))
                    Else
                        Exit For
                    End If
                Next
                result(i) = tempstr
            Next
            Return result
        End Function
        ''' <summary>
        ''' All 128 slots start as marker entries.
        ''' </summary>
        Public Sub New()
            For idx As Integer = 0 To UBound(Entries)
                Entries(idx) = New LutEntry With {.Index = LookUpFlow.INVALID_VALUE, .Value = LookUpFlow.INVALID_VALUE}
            Next
        End Sub
    End Class
    ''' <summary>
    ''' Reserve-LUT1
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Class LookUpReserve
        Implements IReadProperty, IWriteProperty
        ''' <summary>
        ''' &amp;H4800 is 18432, between the LookUpITemp block at 17408 and LookUpOrigAdjust at
        ''' 19456.
        ''' </summary>
        Const Address As Integer = &H4800&
        ''' <summary>
        ''' 128 entries of 8 bytes.
        ''' </summary>
        Private Data(1023) As Byte
        ReadOnly Property ReadCommand() As String
            Get
                ' Gives "ERD 0;18432;1024;".
                Return String.Format("ERD 0;{0:00000};{1:000};", Address, Data.Length)
            End Get
        End Property
        ''' <summary>
        ''' Same two-step parse as the other tables: bytes into Data, then Entries from all 128
        ''' slots.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                Dim Args() As String = DataString.Split(";")
                For i As Integer = 0 To Args.Length - 2
                    Me.Data(i) = Byte.Parse(Args(i))
                Next
                Dim list As New List(Of AF4.LutEntry)
                For i As Integer = 0 To (Data.Length \ 8) - 1
                    Dim bytes(7) As Byte
                    Array.Copy(Data, i * 8, bytes, 0, 8)
                    Dim entry As New LutEntry(bytes)
                    ' Entries whose Index is the marker or larger count as empty.
                    If entry.Index < LookUpFlow.INVALID_VALUE Then
                        list.Add(entry)
                    End If
                Next
                ' Entries shrinks to the number of used slots.
                Entries = list.ToArray
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub
        Public Property Entries() As AF4.LutEntry() = New AF4.LutEntry(127) {}
        <Browsable(False)> _
        ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Packs Entries into Data on every read of this property. Slots past
                ' Entries.Length get the marker.
                For i As Integer = 0 To (Data.Length \ 8) - 1
                    If Me.Entries.Length > i Then
                        Array.Copy(Me.Entries(i).GetBytes, 0, Data, i * 8, 8)
                    Else
                        Dim tempCopy() As Byte = BitConverter.GetBytes(LookUpFlow.INVALID_VALUE)
                        Array.Copy(tempCopy, 0, Data, i * 8, 4)
                        Array.Copy(tempCopy, 0, Data, i * 8 + 4, 4)
                    End If
                Next
                ' ceil(1024 / 32) = 32 "EWR" strings.
                Dim size As Integer = CInt(Math.Ceiling(Data.Length / 32))
                Dim wr(size - 1) As String
                For i As Integer = 0 To size - 1
                    wr(i) = "EWR"
                Next
                Return wr
            End Get
        End Property
        ''' <summary>
        ''' Chunk texts of this table, in address order.
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim size As Integer = CInt(Math.Ceiling(Data.Length / 32))
            Dim result(size - 1) As String
            For i As Integer = 0 To size - 1
                ' 18432 + 32*i for chunk i, ending at 19424.
                Dim tempstr As String = String.Format("0;{0:00000};", Address + i * 32)
                For idx As Integer = 0 To 31
                    Dim index As Integer = i * 32 + idx
                    If index < Data.Length Then
                        tempstr &= String.Format("{0:000};", Data(index))
                    Else
                        Exit For
                    End If
                Next
                result(i) = tempstr
            Next
            Return result
        End Function
        ''' <summary>
        ''' Fills the 128 slots with markers.
        ''' </summary>
        Public Sub New()
            For idx As Integer = 0 To UBound(Entries)
                Entries(idx) = New LutEntry With {.Index = LookUpFlow.INVALID_VALUE, .Value = LookUpFlow.INVALID_VALUE}
            Next
        End Sub
    End Class
    ''' <summary>
    '''  Temperature-Device
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Class LookUpITemp
        Implements IReadProperty, IWriteProperty
        ''' <summary>
        ''' &amp;H4400 is 17408, the second table block above LookUpFlow.
        ''' </summary>
        Const Address As Integer = &H4400&
        ''' <summary>
        ''' 128 entries of 8 bytes.
        ''' </summary>
        Private Data(1023) As Byte
        ReadOnly Property ReadCommand() As String
            Get
                ' Gives "ERD 0;17408;1024;".
                Return String.Format("ERD 0;{0:00000};{1:000};", Address, Data.Length)
            End Get
        End Property
        ''' <summary>
        ''' Parses bytes first, then keeps only the slots whose Index is below the marker.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                Dim Args() As String = DataString.Split(";")
                For i As Integer = 0 To Args.Length - 2
                    Me.Data(i) = Byte.Parse(Args(i))
                Next
                Dim list As New List(Of AF4.LutEntry)
                For i As Integer = 0 To (Data.Length \ 8) - 1
                    Dim bytes(7) As Byte
                    Array.Copy(Data, i * 8, bytes, 0, 8)
                    Dim entry As New LutEntry(bytes)
                    ' Uses LookUpFlow's marker, the same one the constructor and WriteCommand
                    ' store.
                    If entry.Index < LookUpFlow.INVALID_VALUE Then
                        list.Add(entry)
                    End If
                Next
                ' Only used slots remain in Entries.
                Entries = list.ToArray
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub
        Public Property Entries() As AF4.LutEntry() = New AF4.LutEntry(127) {}
        <Browsable(False)> _
        ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Writes Entries into Data slot by slot. A shorter Entries array leaves marker
                ' slots at the end.
                For i As Integer = 0 To (Data.Length \ 8) - 1
                    If Me.Entries.Length > i Then
                        Array.Copy(Me.Entries(i).GetBytes, 0, Data, i * 8, 8)
                    Else
                        Dim tempCopy() As Byte = BitConverter.GetBytes(LookUpFlow.INVALID_VALUE)
                        Array.Copy(tempCopy, 0, Data, i * 8, 4)
                        Array.Copy(tempCopy, 0, Data, i * 8 + 4, 4)
                    End If
                Next
                ' 32 "EWR" strings for 32 chunks.
                Dim size As Integer = CInt(Math.Ceiling(Data.Length / 32))
                Dim wr(size - 1) As String
                For i As Integer = 0 To size - 1
                    wr(i) = "EWR"
                Next
                Return wr
            End Get
        End Property
        ''' <summary>
        ''' Builds 32 chunk texts of 32 three-digit bytes each.
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim size As Integer = CInt(Math.Ceiling(Data.Length / 32))
            Dim result(size - 1) As String
            For i As Integer = 0 To size - 1
                ' 17408 + 32*i, the last chunk at 18400.
                Dim tempstr As String = String.Format("0;{0:00000};", Address + i * 32)
                For idx As Integer = 0 To 31
                    Dim index As Integer = i * 32 + idx
                    If index < Data.Length Then
                        tempstr &= String.Format("{0:000};", Data(index))
                    Else
                        Exit For
                    End If
                Next
                result(i) = tempstr
            Next
            Return result
        End Function
        ''' <summary>
        ''' Every slot starts as a marker entry.
        ''' </summary>
        Public Sub New()
            For idx As Integer = 0 To UBound(Entries)
                Entries(idx) = New LutEntry With {.Index = LookUpFlow.INVALID_VALUE, .Value = LookUpFlow.INVALID_VALUE}
            Next
        End Sub
    End Class
    ''' <summary>
    ''' Flow LUT
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Class LookUpFlow
        Implements IReadProperty, IWriteProperty
        ''' <summary>
        ''' &amp;H4000 is 16384, the lowest of the six table blocks.
        ''' </summary>
        Const Address As Integer = &H4000&
        ''' <summary>
        ''' 128 entries of 8 bytes.
        ''' </summary>
        Private Data(1023) As Byte
        ''' <summary>
        ''' Marker for an empty slot, shared by every table in this file. Constructors and
        ''' WriteCommand store it in both halves of an entry, and SetData drops entries whose Index
        ''' is not below it.
        ''' </summary>
        Public Shared ReadOnly INVALID_VALUE As Single = 1310720.0F
        ReadOnly Property ReadCommand() As String
            Get
                ' Gives "ERD 0;16384;1024;".
                Return String.Format("ERD 0;{0:00000};{1:000};", Address, Data.Length)
            End Get
        End Property
        ''' <summary>
        ''' Same parse as the other tables: one byte per number, then Entries from all 128 slots.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                Dim Args() As String = DataString.Split(";")
                For i As Integer = 0 To Args.Length - 2
                    Me.Data(i) = Byte.Parse(Args(i))
                Next
                Dim list As New List(Of AF4.LutEntry)
                For i As Integer = 0 To (Data.Length \ 8) - 1
                    Dim bytes(7) As Byte
                    Array.Copy(Data, i * 8, bytes, 0, 8)
                    Dim entry As New LutEntry(bytes)
                    ' The marker is declared on this class and used here directly.
                    If entry.Index < INVALID_VALUE Then
                        list.Add(entry)
                    End If
                Next
                ' Entries ends up with only the used slots.
                Entries = list.ToArray
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub
        Public Property Entries() As AF4.LutEntry() = New AF4.LutEntry(127) {}
        <Browsable(False)> _
        ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get

                ' Packs Entries into Data before the chunks are read. Slots past Entries.Length
                ' are written empty.
                For i As Integer = 0 To (Data.Length \ 8) - 1
                    If Me.Entries.Length > i Then
                        Array.Copy(Me.Entries(i).GetBytes, 0, Data, i * 8, 8)
                    Else
                        ' Both 4-byte halves of an empty slot receive the marker.
                        Dim tempCopy() As Byte = BitConverter.GetBytes(INVALID_VALUE)
                        Array.Copy(tempCopy, 0, Data, i * 8, 4)
                        Array.Copy(tempCopy, 0, Data, i * 8 + 4, 4)
                    End If
                Next
                ' 32 "EWR" strings, matching GetData's 32 chunks.
                Dim size As Integer = CInt(Math.Ceiling(Data.Length / 32))
                Dim wr(size - 1) As String
                For i As Integer = 0 To size - 1
                    wr(i) = "EWR"
                Next
                Return wr
            End Get
        End Property
        ''' <summary>
        ''' Chunk texts of 32 bytes each.
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim size As Integer = CInt(Math.Ceiling(Data.Length / 32))
            Dim result(size - 1) As String
            For i As Integer = 0 To size - 1
                ' 16384 + 32*i, the last chunk at 17376.
                Dim tempstr As String = String.Format("0;{0:00000};", Address + i * 32)
                For idx As Integer = 0 To 31
                    Dim index As Integer = i * 32 + idx
                    If index < Data.Length Then
                        tempstr &= String.Format("{0:000};", Data(index))
                    Else
                        Exit For
                    End If
                Next
                result(i) = tempstr
            Next
            Return result
        End Function
        ''' <summary>
        ''' All 128 slots start as marker entries.
        ''' </summary>
        Public Sub New()
            For idx As Integer = 0 To UBound(Entries)
                Entries(idx) = New LutEntry With {.Index = INVALID_VALUE, .Value = INVALID_VALUE}
            Next
        End Sub
    End Class
    ''' <summary>
    ''' One table point: two Singles packed into 8 bytes, Index at offset 0 and Value at offset 4,
    ''' both in BitConverter's platform byte order. The expandable converter lets a grid open an
    ''' entry to edit both fields.
    ''' </summary>
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Class LutEntry
        ''' <summary>
        ''' Key of the entry. SetData's filter tests only this field against the marker, so a slot
        ''' with a valid Index and any Value counts as used.
        ''' </summary>
        Public Property Index() As Single
        Public Property Value() As Single
        ''' <summary>
        ''' Needed for the object initialisers in the table constructors.
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Reads the first 8 bytes: bytes 0 to 3 become Index and bytes 4 to 7 become Value. Fewer
        ''' than 8 bytes makes BitConverter throw.
        ''' </summary>
        Public Sub New(ByVal data() As Byte)
            Index = BitConverter.ToSingle(data, 0)
            Value = BitConverter.ToSingle(data, 4)
        End Sub
        ''' <summary>
        ''' The inverse of the byte constructor. It always returns exactly 8 bytes, which
        ''' WriteCommand copies into one slot.
        ''' </summary>
        Public Function GetBytes() As Byte()
            Using ms As New MemoryStream
                ms.Write(System.BitConverter.GetBytes(Index), 0, 4)
                ms.Write(System.BitConverter.GetBytes(Value), 0, 4)
                Return ms.ToArray
            End Using
        End Function
        ''' <summary>
        ''' Shows Index and Value, for example "2.5: 100".
        ''' </summary>
        Public Overrides Function ToString() As String
            Return String.Format("{0}: {1}", Index, Value)
        End Function
    End Class
#End Region

#End Region

#Region "DeviceMFG"
    ''' <summary>
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Class DeviceMFG
        Implements IReadProperty, IWriteProperty
        ''' <summary>
        ''' Write modes. WriteMode below only ever reports WRITE_ALL.
        ''' </summary>
        Enum eWriteMode
            WRITE_FILE_RELEVANT = 0
            WRITE_ALL = 1
            WRITE_SERIALNUMBER = 2
        End Enum
        ''' <summary>
        ''' Byte offsets inside the 256-byte Data image. A field spans up to the next offset, so
        ''' MFG_Name covers bytes 6 to 17 and MFG_SerialNr covers 28 to 37.
        ''' </summary>
        Enum eAdr
            MFG_Bits1 = 0
            MFG_Bits2 = 1
            MFG_ID = 2
            MFG_Device = 4
            MFG_Name = 6
            MFG_FlowSensorTyp = 18
            MFG_HWVersion = 20
            MFG_ProdDate = 22
            MFG_ProdID = 26
            MFG_SerialNr = 28
            MFG_Reserve1 = 38
        End Enum
        ''' <summary>
        ''' This block starts at device address 0 and spans 256 bytes, so its eight chunks address
        ''' 0, 32, and so on up to 224.
        ''' </summary>
        Const Address As Integer = &H0&
        ''' <summary>
        ''' 256-byte image that every property reads and writes in place. Changes reach the device
        ''' only through GetData.
        ''' </summary>
        Private Data(255) As Byte
        ''' <summary>
        ''' Fixed at WRITE_ALL and excluded from XML, so a saved copy carries no mode.
        ''' </summary>
        <System.ComponentModel.Category("Write-Settings"), XmlIgnore()> _
        Public ReadOnly Property WriteMode() As eWriteMode
            Get
                Return eWriteMode.WRITE_ALL
            End Get
        End Property

        ''' <summary>
        ''' Bit 0 of the byte at MFG_Bits1. The setter changes only that bit and keeps the other
        ''' seven.
        ''' </summary>
        <System.ComponentModel.Category("MFG-Bits")> _
        Public Property BluetoothEnable() As Boolean
            Get
                Return CBool(Data(eAdr.MFG_Bits1) And &H1)
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(eAdr.MFG_Bits1) = Data(eAdr.MFG_Bits1) Or &H1
                Else
                    Data(eAdr.MFG_Bits1) = Data(eAdr.MFG_Bits1) And Not &H1
                End If
            End Set
        End Property
        <System.ComponentModel.Category("MFG")> _
        Public Property IDChar() As Char
            Get
                ' One byte read as a character. The setter stores Asc of the character, so only
                ' characters that fit one byte round-trip.
                Return Chr(Data(eAdr.MFG_ID))
            End Get
            Set(ByVal value As Char)
                Data(eAdr.MFG_ID) = Asc(value)
            End Set
        End Property
        <System.ComponentModel.Category("MFG")> _
        Public Property DeviceType() As Byte
            Get
                ' Raw byte at offset 4.
                Return Data(eAdr.MFG_Device)
            End Get
            Set(ByVal value As Byte)
                Data(eAdr.MFG_Device) = value
            End Set
        End Property
        <System.ComponentModel.Category("MFG")> _
        Public Property DeviceName() As String
            Get
                ' 12 ASCII bytes from offset 6. Trim drops the padding spaces the setter adds, so
                ' "AF4" reads back as "AF4", and a name of only spaces reads as an empty string.
                Return (New System.Text.ASCIIEncoding).GetString(Data, eAdr.MFG_Name, 12).Trim
            End Get
            Set(ByVal value As String)
                ' Padding to 12 gives GetBytes its 12 characters. A longer name keeps its first 12
                ' characters, and characters outside ASCII are encoded as '?'.
                value = value.PadRight(12)
                Call (New System.Text.ASCIIEncoding).GetBytes(value, 0, 12, Me.Data, eAdr.MFG_Name)
            End Set
        End Property
        <System.ComponentModel.Category("MFG")> _
        Public Property FlowSensorTyp() As Byte
            Get
                ' Raw byte at offset 18.
                Return Data(eAdr.MFG_FlowSensorTyp)
            End Get
            Set(ByVal value As Byte)
                Data(eAdr.MFG_FlowSensorTyp) = value
            End Set
        End Property
        <System.ComponentModel.Category("MFG")> _
        Public Property HWVersion() As Byte
            Get
                ' Raw byte at offset 20.
                Return Data(eAdr.MFG_HWVersion)
            End Get
            Set(ByVal value As Byte)
                Data(eAdr.MFG_HWVersion) = value
            End Set
        End Property
        <System.ComponentModel.Category("MFG")> _
        Public Property ProdDate() As DateTime
            Get
                ' Stored as a 32-bit count of 5-second steps after the fixed epoch in the code. A
                ' stored 12 reads as the epoch plus 60 seconds.
                Dim sec As UInt32 = BitConverter.ToUInt32(Data, eAdr.MFG_ProdDate)
                Return #1/1/2007#.AddSeconds(sec * 5)
            End Get
            Set(ByVal value As DateTime)
                ' Integer division truncates to a whole step: 64 seconds after the epoch stores 12
                ' and reads back as 60. A time before the epoch gives a negative count, and CUInt
                ' throws on it.
                Dim bytes() As Byte = BitConverter.GetBytes(CUInt(DateDiff(DateInterval.Second, #1/1/2007#, value) \ 5))
                ' The four bytes go one by one into offsets 22 to 25.
                Data(eAdr.MFG_ProdDate) = bytes(0)
                Data(eAdr.MFG_ProdDate + 1) = bytes(1)
                Data(eAdr.MFG_ProdDate + 2) = bytes(2)
                Data(eAdr.MFG_ProdDate + 3) = bytes(3)
            End Set
        End Property
        <System.ComponentModel.Category("MFG")> _
        Public Property ProdID() As Byte
            Get
                ' Raw byte at offset 26.
                Return Data(eAdr.MFG_ProdID)
            End Get
            Set(ByVal value As Byte)
                Data(eAdr.MFG_ProdID) = value
            End Set
        End Property
        <System.ComponentModel.Category("MFG")> _
        Public ReadOnly Property ProdIDString() As String
            Get
                ' ProdID, a dash, then the production time as ten-digit seconds after the epoch.
                ' ProdID 3 with 12 stored steps gives "3-0000000060".
                Return CStr(ProdID) & "-" & Format(DateDiff(DateInterval.Second, #1/1/2007#, ProdDate), "0000000000")
            End Get
        End Property
        <System.ComponentModel.Category("MFG")> _
        Public Property SerialNumber() As String
            Get
                ' 10 ASCII bytes from offset 28, trimmed of spaces. The zeros the setter adds stay
                ' in the result.
                Return (New System.Text.ASCIIEncoding).GetString(Data, eAdr.MFG_SerialNr, 10).Trim
            End Get
            Set(ByVal Value As String)
                ' Pads on the left with zeros, so "1234" is stored as "0000001234". A value longer
                ' than 10 keeps its first 10 characters.
                Value = Value.PadLeft(10, "0"c)
                Call (New System.Text.ASCIIEncoding).GetBytes(Value, 0, 10, Me.Data, eAdr.MFG_SerialNr)
            End Set
        End Property
        ''' <summary>
        ''' Kept outside Data, so no read or write exchanges it with the device.
        ''' </summary>
        Private m_FileVersion As String
        <System.ComponentModel.Category("Version")> _
        Public Property FileVersion() As String
            Get
                Return m_FileVersion
            End Get
            Set(ByVal Value As String)
                m_FileVersion = Value
            End Set
        End Property

#Region "Read/Write - Properties"
        ReadOnly Property ReadCommand() As String
            Get
                ' Gives "ERD 0;00000;256;" for this block.
                Return String.Format("ERD 0;{0:00000};{1:000};", Address, Data.Length)
            End Get
        End Property
        <Browsable(False)> _
        ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' ceil(256 / 32) = 8, so there are eight "EWR" strings for the eight chunks
                ' GetData builds.
                Dim nrSize As Integer = CInt(Math.Ceiling(Data.Length / 32))
                Dim wr(nrSize - 1) As String
                For i As Integer = 0 To nrSize - 1
                    wr(i) = "EWR"
                Next
                Return wr
            End Get
        End Property
        ''' <summary>
        ''' Same parse as the other blocks: one byte per separator-terminated number from the start
        ''' of Data. An error is reported, and the bytes parsed before it stay.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                Dim Args() As String = DataString.Split(";")
                For i As Integer = 0 To Args.Length() - 2
                    Data(i) = Byte.Parse(Args(i))
                Next
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub
        Public Function GetData() As String() Implements IWriteProperty.GetData
            ' Eight chunks of 32 bytes.
            Dim nrSize As Integer = CInt(Math.Ceiling(Data.Length / 32))
            Dim result(nrSize - 1) As String

            For i As Integer = 0 To nrSize - 1
                ' Chunk addresses 0, 32, and so on up to 224.
                Dim resTemp As String = String.Format("0;{0:00000};", Address + i * 32)
                For ix As Integer = 0 To 31
                    Dim idx As Integer = i * 32 + ix
                    If idx < Data.Length Then
                        ' Appends the byte as three digits with a separator.
                        resTemp = String.Format("{0}{1:000};", resTemp, Data(idx))
                    Else
                        Exit For
                    End If
                Next
                result(i) = resTemp
            Next
            Return result
        End Function

#End Region

        ''' <summary>
        ''' Seeds the serial with eight '?', which the setter pads to "00????????". The name gets
        ''' twelve spaces, which reads back as an empty string.
        ''' </summary>
        Public Sub New()
            ' initialisieren
            SerialNumber = "????????"
            DeviceName = Space(12)
        End Sub
    End Class

#End Region

#Region "DeviceFDAInfo"
    ''' <summary>
    ''' Alle Datum-Angaben in diesem Block müssen UTC sein.
    ''' </summary>
    ''' <remarks>
    ''' Bei Datum unitialisiert --> muss in der GUI dann "----" dargestellt werden
    ''' (bei byte --> wird dann 0 als wert angegeben)
    ''' </remarks>
    <Serializable()> _
    Public Class DeviceFDAInfo
        Implements IReadProperty, IWriteProperty
        ''' <summary>
        ''' Byte offsets inside the 256-byte block. Each record is a 4-byte date followed by a
        ''' 4-byte ID: live pairs for update, original and user, then two backup pairs each for
        ''' original and user, with 56 onward reserved.
        ''' </summary>
        Private Enum eAdr
            FDA_UpdateDate = 0
            FDA_UpdateID = 4
            FDA_OriginalFlowDate = 8
            FDA_OriginalFlowID = 12
            FDA_UserFlowDate = 16
            FDA_UserFlowID = 20
            FDA_OriginalFlowDateBackup1 = 24
            FDA_OriginalFlowIDBackup1 = 28
            FDA_UserFlowDateBackup1 = 32
            FDA_UserFlowIDBackup1 = 36
            FDA_OriginalFlowDateBackup2 = 40
            FDA_OriginalFlowIDBackup2 = 44
            FDA_UserFlowDateBackup2 = 48
            FDA_UserFlowIDBackup2 = 52
            FDA_Reserve1 = 56
        End Enum
        ''' <summary>
        ''' &amp;H200 is 512. Chunk addresses run from 512 to 736 in steps of 32.
        ''' </summary>
        Const Address As Integer = &H200&
        Private Data(255) As Byte

        <Category("Firmware")> _
        Public Property UpdateDate() As DateTime
            Get
                ' Erased memory reading all 0xFF gives UInt32.MaxValue, which is shown as the
                ' epoch itself rather than a far-off date.
                Dim sec As UInt32 = BitConverter.ToUInt32(Data, eAdr.FDA_UpdateDate)
                If sec = UInt32.MaxValue Then
                    sec = 0
                End If
                ' A count of 5-second steps after the fixed epoch used here, which differs from
                ' the one in DeviceMFG. 720 steps is one hour.
                Return #1/1/2000#.AddSeconds(sec * 5)
            End Get
            Set(ByVal value As DateTime)
                ' Floating division, then Convert.ToUInt32, which rounds to the nearest step with
                ' ties to even. 7 seconds gives 1.4 and stores 1, and 8 seconds gives 1.6 and
                ' stores 2. Times before the epoch are negative, and the conversion throws on
                ' them.
                Dim bytes As UInt32 = Convert.ToUInt32(DateDiff(DateInterval.Second, #1/1/2000#, value) / 5)
                ' Written in the platform byte order that the getter's BitConverter.ToUInt32
                ' reads.
                Array.Copy(BitConverter.GetBytes(bytes), 0, Me.Data, eAdr.FDA_UpdateDate, 4)
            End Set
        End Property
        <Category("Firmware")> _
        Public Property UpdateID() As Int32
            Get
                ' Signed 32-bit ID at offset 4.
                Return BitConverter.ToInt32(Data, eAdr.FDA_UpdateID)
            End Get
            Set(ByVal value As Int32)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdr.FDA_UpdateID, 4)
            End Set
        End Property
        <Category("Original")> _
        Public Property OriginalFlowAdjustDate() As DateTime
            Get
                ' Same rule as UpdateDate: an all-0xFF field is shown as the epoch.
                Dim sec As UInt32 = BitConverter.ToUInt32(Data, eAdr.FDA_OriginalFlowDate)
                If sec = UInt32.MaxValue Then
                    sec = 0
                End If
                Return #1/1/2000#.AddSeconds(sec * 5)
            End Get
            Set(ByVal value As DateTime)
                ' Rounded to the nearest 5-second step and stored at offset 8.
                Dim bytes As UInt32 = Convert.ToUInt32(DateDiff(DateInterval.Second, #1/1/2000#, value) / 5)
                Array.Copy(BitConverter.GetBytes(bytes), 0, Me.Data, eAdr.FDA_OriginalFlowDate, 4)
            End Set
        End Property
        <Category("Original")> _
        Public Property OriginalFlowAdjustID() As Int32
            Get
                ' ID at offset 12.
                Return BitConverter.ToInt32(Data, eAdr.FDA_OriginalFlowID)
            End Get
            Set(ByVal value As Int32)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdr.FDA_OriginalFlowID, 4)
            End Set
        End Property
        <Category("User")> _
        Public Property FlowAdjustDate() As DateTime
            Get
                ' User date at offset 16, with all-0xFF shown as the epoch.
                Dim sec As UInt32 = BitConverter.ToUInt32(Data, eAdr.FDA_UserFlowDate)
                If sec = UInt32.MaxValue Then
                    sec = 0
                End If
                Return #1/1/2000#.AddSeconds(sec * 5)
            End Get
            Set(ByVal value As DateTime)
                ' Same rounding as the other date setters.
                Dim bytes As UInt32 = Convert.ToUInt32(DateDiff(DateInterval.Second, #1/1/2000#, value) / 5)
                Array.Copy(BitConverter.GetBytes(bytes), 0, Me.Data, eAdr.FDA_UserFlowDate, 4)
            End Set
        End Property
        <Category("User")> _
        Public Property FlowAdjustID() As Int32
            Get
                ' ID at offset 20.
                Return BitConverter.ToInt32(Data, eAdr.FDA_UserFlowID)
            End Get
            Set(ByVal value As Int32)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdr.FDA_UserFlowID, 4)
            End Set
        End Property

        <Category("Original")> _
       Public Property OriginalFlowAdjustDateBackup1() As DateTime
            Get
                ' First backup of the original date, at offset 24.
                Dim sec As UInt32 = BitConverter.ToUInt32(Data, eAdr.FDA_OriginalFlowDateBackup1)
                If sec = UInt32.MaxValue Then
                    sec = 0
                End If
                Return #1/1/2000#.AddSeconds(sec * 5)
            End Get
            Set(ByVal value As DateTime)
                ' Written at 24 to 27 without touching the backup ID at 28.
                Dim bytes As UInt32 = Convert.ToUInt32(DateDiff(DateInterval.Second, #1/1/2000#, value) / 5)
                Array.Copy(BitConverter.GetBytes(bytes), 0, Me.Data, eAdr.FDA_OriginalFlowDateBackup1, 4)
            End Set
        End Property
        <Category("Original")> _
        Public Property OriginalFlowAdjustIDBackup1() As Int32
            Get
                ' ID at offset 28.
                Return BitConverter.ToInt32(Data, eAdr.FDA_OriginalFlowIDBackup1)
            End Get
            Set(ByVal value As Int32)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdr.FDA_OriginalFlowIDBackup1, 4)
            End Set
        End Property
        <Category("User")> _
        Public Property FlowAdjustDateBackup1() As DateTime
            Get
                ' First backup of the user date, at offset 32.
                Dim sec As UInt32 = BitConverter.ToUInt32(Data, eAdr.FDA_UserFlowDateBackup1)
                If sec = UInt32.MaxValue Then
                    sec = 0
                End If
                Return #1/1/2000#.AddSeconds(sec * 5)
            End Get
            Set(ByVal value As DateTime)
                ' Rounded count written at 32 to 35.
                Dim bytes As UInt32 = Convert.ToUInt32(DateDiff(DateInterval.Second, #1/1/2000#, value) / 5)
                Array.Copy(BitConverter.GetBytes(bytes), 0, Me.Data, eAdr.FDA_UserFlowDateBackup1, 4)
            End Set
        End Property
        <Category("User")> _
        Public Property FlowAdjustIDBackup1() As Int32
            Get
                ' ID at offset 36.
                Return BitConverter.ToInt32(Data, eAdr.FDA_UserFlowIDBackup1)
            End Get
            Set(ByVal value As Int32)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdr.FDA_UserFlowIDBackup1, 4)
            End Set
        End Property


        <Category("Original")> _
       Public Property OriginalFlowAdjustDateBackup2() As DateTime
            Get
                ' Second backup of the original date, at offset 40.
                Dim sec As UInt32 = BitConverter.ToUInt32(Data, eAdr.FDA_OriginalFlowDateBackup2)
                If sec = UInt32.MaxValue Then
                    sec = 0
                End If
                Return #1/1/2000#.AddSeconds(sec * 5)
            End Get
            Set(ByVal value As DateTime)
                ' Written at 40 to 43.
                Dim bytes As UInt32 = Convert.ToUInt32(DateDiff(DateInterval.Second, #1/1/2000#, value) / 5)
                Array.Copy(BitConverter.GetBytes(bytes), 0, Me.Data, eAdr.FDA_OriginalFlowDateBackup2, 4)
            End Set
        End Property
        <Category("Original")> _
        Public Property OriginalFlowAdjustIDBackup2() As Int32
            Get
                ' ID at offset 44.
                Return BitConverter.ToInt32(Data, eAdr.FDA_OriginalFlowIDBackup2)
            End Get
            Set(ByVal value As Int32)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdr.FDA_OriginalFlowIDBackup2, 4)
            End Set
        End Property
        <Category("User")> _
        Public Property FlowAdjustDateBackup2() As DateTime
            Get
                ' Second backup of the user date, at offset 48.
                Dim sec As UInt32 = BitConverter.ToUInt32(Data, eAdr.FDA_UserFlowDateBackup2)
                If sec = UInt32.MaxValue Then
                    sec = 0
                End If
                Return #1/1/2000#.AddSeconds(sec * 5)
            End Get
            Set(ByVal value As DateTime)
                ' Written at 48 to 51.
                Dim bytes As UInt32 = Convert.ToUInt32(DateDiff(DateInterval.Second, #1/1/2000#, value) / 5)
                Array.Copy(BitConverter.GetBytes(bytes), 0, Me.Data, eAdr.FDA_UserFlowDateBackup2, 4)
            End Set
        End Property
        <Category("User")> _
        Public Property FlowAdjustIDBackup2() As Int32
            Get
                ' ID at offset 52. The reserved area starts right after it, at 56.
                Return BitConverter.ToInt32(Data, eAdr.FDA_UserFlowIDBackup2)
            End Get
            Set(ByVal value As Int32)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdr.FDA_UserFlowIDBackup2, 4)
            End Set
        End Property

        ''' <summary>
        ''' Nothing to set up. Data starts all zero, which every date getter shows as the epoch and
        ''' every ID as 0.
        ''' </summary>
        Public Sub New()

        End Sub

#Region "Read/Write - Properties"
        ReadOnly Property ReadCommand() As String
            Get
                ' Gives "ERD 0;00512;256;".
                Return String.Format("ERD 0;{0:00000};{1:000};", Address, Data.Length)
            End Get
        End Property
        <Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Eight chunks of 32 bytes, one "EWR" each.
                Dim nrSize As Integer = CInt(Math.Ceiling(Data.Length / 32))
                Dim wr(nrSize - 1) As String
                For i As Integer = 0 To nrSize - 1
                    wr(i) = "EWR"
                Next
                Return wr
            End Get
        End Property
        ''' <summary>
        ''' Eight chunk texts, each with its address and 32 bytes.
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim nrSize As Integer = CInt(Math.Ceiling(Data.Length / 32))
            Dim result(nrSize - 1) As String

            For i As Integer = 0 To nrSize - 1
                ' 512 + 32*i, so 512, 544, and so on up to 736.
                Dim resTemp As String = String.Format("0;{0:00000};", Address + i * 32)
                For ix As Integer = 0 To 31
                    Dim idx As Integer = i * 32 + ix
                    If idx < Data.Length Then
                        resTemp = String.Format("{0}{1:000};", resTemp, Data(idx))
                    Else
                        Exit For
                    End If
                Next
                result(i) = resTemp
            Next
            Return result
        End Function
        ''' <summary>
        ''' One byte per number, filling Data from offset 0. The empty element after the final
        ''' separator is skipped.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                Dim Args() As String = DataString.Split(";")
                For i As Integer = 0 To Args.Length() - 2
                    Data(i) = Byte.Parse(Args(i))
                Next
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub

#End Region

    End Class
#End Region

#Region "DeviceInternalData"

    Public Class DeviceInternalData
        Implements IReadProperty, IWriteProperty
        ''' <summary>
        ''' Byte offsets inside the 256-byte block. A field spans its type's width: the Single at 6
        ''' covers 6 to 9, the UInt16 scale fields from 74 sit 2 bytes apart, and 56 to 71 is
        ''' reserved.
        ''' </summary>
        Private Enum eAdr
            ID_FlowGewichtung = 0
            ID_FlowCountStop = 2
            ID_FlowOffset = 4
            '''' Process
            ID_ProcPressOffset = 6
            ID_ProcPressGain = 10
            ID_ProcPressRes = 14
            ID_ProcPressRefVolt = 18
            '''' PT1200
            ID_TempGewichtungCount = 20
            ID_TempGewichtungRes = 24
            ID_TempOffsetOrig = 28
            ID_TempGainOrig = 32
            ID_TempOffsetUser = 36
            ID_TempGainUser = 40
            ID_TempMin = 44
            ID_TempMax = 48
            ID_TempCurrent = 52
            ID_TempRes = 54

            ID_Reserve1 = 56

            ID_WriteProtection = 72

            ' Skalierung USB
            ID_FlowScale = 74
            ID_VFlowScale = 76
            ID_MFlowScale = 78
            ID_CVolScale = 80
            ID_CMassScale = 82
            ID_TempScale = 84
            ID_ProcPScale = 86
            ID_AmbiPScale = 88
            ID_OpTimeScale = 90
            ID_ITempScale = 92
            ID_Reserver2 = 94
        End Enum

        ''' <summary>
        ''' &amp;H300 is 768. With 256 bytes, the block ends at 1023, just before DeviceProperties
        ''' at 1024.
        ''' </summary>
        Const Address As Integer = &H300&
        ''' <summary>
        ''' 256-byte image, all zero until SetData fills it.
        ''' </summary>
        Private Data(255) As Byte

#Region "Properties"


#Region "Flow"
        <Category("Flow")> _
        Public Property FlowGewichtung() As UInt16

            Get
                ' UInt16 in platform byte order at offsets 0 and 1.
                Return BitConverter.ToUInt16(Data, eAdr.ID_FlowGewichtung)
            End Get
            Set(ByVal value As UInt16)
                ' GetBytes of a UInt16 is 2 bytes, so bytes.Length keeps the copy within this
                ' field.
                Dim bytes() As Byte = BitConverter.GetBytes(value)
                Array.Copy(bytes, 0, Me.Data, eAdr.ID_FlowGewichtung, bytes.Length())
            End Set
        End Property
        <Category("Flow")> _
           Public Property FlowCountStop() As UInt16
            Get
                ' UInt16 at offset 2.
                Return BitConverter.ToUInt16(Data, eAdr.ID_FlowCountStop)
            End Get
            Set(ByVal value As UInt16)
                Dim bytes() As Byte = BitConverter.GetBytes(value)
                Array.Copy(bytes, 0, Me.Data, eAdr.ID_FlowCountStop, bytes.Length())
            End Set
        End Property
        <Category("Flow")> _
           Public Property FlowOffset() As UInt16
            Get
                ' UInt16 at offset 4.
                Return BitConverter.ToUInt16(Data, eAdr.ID_FlowOffset)
            End Get
            Set(ByVal value As UInt16)
                Dim bytes() As Byte = BitConverter.GetBytes(value)
                Array.Copy(bytes, 0, Me.Data, eAdr.ID_FlowOffset, bytes.Length())
            End Set
        End Property
#End Region

#Region "PressureProcess"

        <Category("Process")> _
          Public Property ProcessPressureOffset() As Single
            Get
                ' 4-byte Single at offsets 6 to 9.
                Return BitConverter.ToSingle(Data, eAdr.ID_ProcPressOffset)
            End Get
            Set(ByVal value As Single)
                ' A Single gives 4 bytes, copied to 6 to 9 without touching the gain at 10.
                Dim bytes() As Byte = BitConverter.GetBytes(Value)
                Array.Copy(bytes, 0, Me.Data, eAdr.ID_ProcPressOffset, bytes.Length())
            End Set
        End Property
        <Category("Process")> _
             Public Property ProcessPressureGain() As Single
            Get
                ' Single at 10 to 13.
                Return BitConverter.ToSingle(Data, eAdr.ID_ProcPressGain)
            End Get
            Set(ByVal value As Single)
                Dim bytes() As Byte = BitConverter.GetBytes(Value)
                Array.Copy(bytes, 0, Me.Data, eAdr.ID_ProcPressGain, bytes.Length())
            End Set
        End Property
        <Category("Process")> _
           Public Property ProcessPressureResistor() As Single
            Get
                ' Single at 14 to 17.
                Return BitConverter.ToSingle(Data, eAdr.ID_ProcPressRes)
            End Get
            Set(ByVal value As Single)
                Dim bytes() As Byte = BitConverter.GetBytes(Value)
                Array.Copy(bytes, 0, Me.Data, eAdr.ID_ProcPressRes, bytes.Length())
            End Set
        End Property
        <Category("Process")> _
            Public Property ProcessPressureRefVoltage() As UInt16
            Get
                ' UInt16 at 18 and 19, just before the Single at 20.
                Return BitConverter.ToUInt16(Data, eAdr.ID_ProcPressRefVolt)
            End Get
            Set(ByVal value As UInt16)
                Dim bytes() As Byte = BitConverter.GetBytes(Value)
                Array.Copy(bytes, 0, Me.Data, eAdr.ID_ProcPressRefVolt, bytes.Length())
            End Set
        End Property
#End Region

#Region "PT1200"
        <Category("PT1200")> _
        Public Property TempGewichtungCount() As Single
            Get
                ' Single at 20 to 23.
                Return BitConverter.ToSingle(Data, eAdr.ID_TempGewichtungCount)
            End Get
            Set(ByVal value As Single)
                Dim bytes() As Byte = BitConverter.GetBytes(Value)
                Array.Copy(bytes, 0, Me.Data, eAdr.ID_TempGewichtungCount, bytes.Length())
            End Set
        End Property
        <Category("PT1200")> _
              Public Property TempGewichtungResistance() As Single
            Get
                ' Single at 24 to 27.
                Return BitConverter.ToSingle(Data, eAdr.ID_TempGewichtungRes)
            End Get
            Set(ByVal value As Single)
                Dim bytes() As Byte = BitConverter.GetBytes(Value)
                Array.Copy(bytes, 0, Me.Data, eAdr.ID_TempGewichtungRes, bytes.Length())
            End Set
        End Property
        <Category("PT1200")> _
               Public Property OriginalTempOffset() As Single
            Get
                ' Single at 28 to 31.
                Return BitConverter.ToSingle(Data, eAdr.ID_TempOffsetOrig)
            End Get
            Set(ByVal value As Single)
                Dim bytes() As Byte = BitConverter.GetBytes(Value)
                Array.Copy(bytes, 0, Me.Data, eAdr.ID_TempOffsetOrig, bytes.Length())
            End Set
        End Property
        <Category("PT1200")> _
            Public Property OriginalTempGain() As Single
            Get
                ' Single at 32 to 35.
                Return BitConverter.ToSingle(Data, eAdr.ID_TempGainOrig)
            End Get
            Set(ByVal value As Single)
                Dim bytes() As Byte = BitConverter.GetBytes(Value)
                Array.Copy(bytes, 0, Me.Data, eAdr.ID_TempGainOrig, bytes.Length())
            End Set
        End Property
        <Category("PT1200")> _
           Public Property UserTempOffset() As Single
            Get
                ' Single at 36 to 39.
                Return BitConverter.ToSingle(Data, eAdr.ID_TempOffsetUser)
            End Get
            Set(ByVal value As Single)
                Dim bytes() As Byte = BitConverter.GetBytes(Value)
                Array.Copy(bytes, 0, Me.Data, eAdr.ID_TempOffsetUser, bytes.Length())
            End Set
        End Property
        <Category("PT1200")> _
               Public Property UserTempGain() As Single
            Get
                ' Single at 40 to 43.
                Return BitConverter.ToSingle(Data, eAdr.ID_TempGainUser)
            End Get
            Set(ByVal value As Single)
                Dim bytes() As Byte = BitConverter.GetBytes(Value)
                Array.Copy(bytes, 0, Me.Data, eAdr.ID_TempGainUser, bytes.Length())
            End Set
        End Property
        <Category("PT1200")> _
                Public Property MinTemp() As Single
            Get
                ' Single at 44 to 47.
                Return BitConverter.ToSingle(Data, eAdr.ID_TempMin)
            End Get
            Set(ByVal value As Single)
                Dim bytes() As Byte = BitConverter.GetBytes(Value)
                Array.Copy(bytes, 0, Me.Data, eAdr.ID_TempMin, bytes.Length())
            End Set
        End Property
        <Category("PT1200")> _
              Public Property MaxTemp() As Single
            Get
                ' Single at 48 to 51.
                Return BitConverter.ToSingle(Data, eAdr.ID_TempMax)
            End Get
            Set(ByVal value As Single)
                Dim bytes() As Byte = BitConverter.GetBytes(Value)
                Array.Copy(bytes, 0, Me.Data, eAdr.ID_TempMax, bytes.Length())
            End Set
        End Property
        <Category("PT1200")> _
            Public Property TempCurrent() As UInt16
            Get
                ' UInt16 at 52 and 53.
                Return BitConverter.ToUInt16(Data, eAdr.ID_TempCurrent)
            End Get
            Set(ByVal value As UInt16)
                Dim bytes() As Byte = BitConverter.GetBytes(Value)
                Array.Copy(bytes, 0, Me.Data, eAdr.ID_TempCurrent, bytes.Length())
            End Set
        End Property
        <Category("PT1200")> _
               Public Property TempResistance() As UInt16
            Get
                ' UInt16 at 54 and 55. The reserved area follows at 56.
                Return BitConverter.ToUInt16(Data, eAdr.ID_TempRes)
            End Get
            Set(ByVal value As UInt16)
                Dim bytes() As Byte = BitConverter.GetBytes(Value)
                Array.Copy(bytes, 0, Me.Data, eAdr.ID_TempRes, bytes.Length())
            End Set
        End Property
#End Region

#Region "WriteProtection"
        Public Property WriteProtection() As Byte
            Get
                ' A single byte at 72. Any value from 0 to 255 is stored as given.
                Return Data(eAdr.ID_WriteProtection)
            End Get
            Set(ByVal value As Byte)
                Data(eAdr.ID_WriteProtection) = value
            End Set
        End Property
#End Region

#Region "Scale"
        <Category("Scaling")> _
            Public Property ScaleFlow() As UInt16
            Get
                ' First of ten UInt16 scale fields at 74, 76, and so on up to 92.
                Return BitConverter.ToUInt16(Data, eAdr.ID_FlowScale)
            End Get
            Set(ByVal value As UInt16)
                Dim bytes() As Byte = BitConverter.GetBytes(Value)
                Array.Copy(bytes, 0, Me.Data, eAdr.ID_FlowScale, bytes.Length())
            End Set
        End Property
        <Category("Scaling")> _
                Public Property ScaleVFlow() As UInt16
            Get
                ' UInt16 at 76.
                Return BitConverter.ToUInt16(Data, eAdr.ID_VFlowScale)
            End Get
            Set(ByVal value As UInt16)
                Dim bytes() As Byte = BitConverter.GetBytes(Value)
                Array.Copy(bytes, 0, Me.Data, eAdr.ID_VFlowScale, bytes.Length())
            End Set
        End Property
        <Category("Scaling")> _
                    Public Property ScaleMFlow() As UInt16
            Get
                ' UInt16 at 78.
                Return BitConverter.ToUInt16(Data, eAdr.ID_MFlowScale)
            End Get
            Set(ByVal value As UInt16)
                Dim bytes() As Byte = BitConverter.GetBytes(Value)
                Array.Copy(bytes, 0, Me.Data, eAdr.ID_MFlowScale, bytes.Length())
            End Set
        End Property
        <Category("Scaling")> _
                    Public Property ScaleCVol() As UInt16
            Get
                ' UInt16 at 80.
                Return BitConverter.ToUInt16(Data, eAdr.ID_CVolScale)
            End Get
            Set(ByVal value As UInt16)
                Dim bytes() As Byte = BitConverter.GetBytes(Value)
                Array.Copy(bytes, 0, Me.Data, eAdr.ID_CVolScale, bytes.Length())
            End Set
        End Property
        <Category("Scaling")> _
                Public Property ScaleCMass() As UInt16
            Get
                ' UInt16 at 82.
                Return BitConverter.ToUInt16(Data, eAdr.ID_CMassScale)
            End Get
            Set(ByVal value As UInt16)
                Dim bytes() As Byte = BitConverter.GetBytes(Value)
                Array.Copy(bytes, 0, Me.Data, eAdr.ID_CMassScale, bytes.Length())
            End Set
        End Property
        <Category("Scaling")> _
                Public Property ScaleTemp() As UInt16
            Get
                ' UInt16 at 84.
                Return BitConverter.ToUInt16(Data, eAdr.ID_TempScale)
            End Get
            Set(ByVal value As UInt16)
                Dim bytes() As Byte = BitConverter.GetBytes(Value)
                Array.Copy(bytes, 0, Me.Data, eAdr.ID_TempScale, bytes.Length())
            End Set
        End Property
        <Category("Scaling")> _
                Public Property ScaleProcP() As UInt16
            Get
                ' UInt16 at 86.
                Return BitConverter.ToUInt16(Data, eAdr.ID_ProcPScale)
            End Get
            Set(ByVal value As UInt16)
                Dim bytes() As Byte = BitConverter.GetBytes(Value)
                Array.Copy(bytes, 0, Me.Data, eAdr.ID_ProcPScale, bytes.Length())
            End Set
        End Property
        <Category("Scaling")> _
                 Public Property ScaleAmbiP() As UInt16
            Get
                ' UInt16 at 88.
                Return BitConverter.ToUInt16(Data, eAdr.ID_AmbiPScale)
            End Get
            Set(ByVal value As UInt16)
                Dim bytes() As Byte = BitConverter.GetBytes(Value)
                Array.Copy(bytes, 0, Me.Data, eAdr.ID_AmbiPScale, bytes.Length())
            End Set
        End Property
        <Category("Scaling")> _
                       Public Property ScaleOpTime() As UInt16
            Get
                ' UInt16 at 90.
                Return BitConverter.ToUInt16(Data, eAdr.ID_OpTimeScale)
            End Get
            Set(ByVal value As UInt16)
                Dim bytes() As Byte = BitConverter.GetBytes(Value)
                Array.Copy(bytes, 0, Me.Data, eAdr.ID_OpTimeScale, bytes.Length())
            End Set
        End Property
        <Category("Scaling")> _
                                Public Property ScaleTIemp() As UInt16
            Get
                ' The last scale field, at 92. From 94 on, the block is reserved.
                Return BitConverter.ToUInt16(Data, eAdr.ID_ITempScale)
            End Get
            Set(ByVal value As UInt16)
                Dim bytes() As Byte = BitConverter.GetBytes(Value)
                Array.Copy(bytes, 0, Me.Data, eAdr.ID_ITempScale, bytes.Length())
            End Set
        End Property
#End Region

#End Region

        ''' <summary>
        ''' Data starts all zero until SetData fills it.
        ''' </summary>
        Public Sub New()

        End Sub

#Region "Read/Write - Properties"
        ReadOnly Property ReadCommand() As String
            Get
                ' Gives "ERD 0;00768;256;".
                Dim temp As String = String.Format("ERD 0;{0:00000};{1:000};", Address, Data.Length)
                Return temp
            End Get
        End Property
        <Browsable(False)> _
        ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Eight "EWR" strings for the eight chunks.
                Dim nrSize As Integer = CInt(Math.Ceiling(Data.Length / 32))
                Dim wr(nrSize - 1) As String
                For i As Integer = 0 To nrSize - 1
                    wr(i) = "EWR"
                Next
                Return wr
            End Get
        End Property
        ''' <summary>
        ''' Fills Data from offset 0, one byte per number. A number above 255 throws and is
        ''' reported, and the earlier bytes stay.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                Dim Args() As String = DataString.Split(";")
                For i As Integer = 0 To Args.Length() - 2
                    Data(i) = Byte.Parse(Args(i))
                Next
            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub
        ''' <summary>
        ''' Eight chunk texts of 32 bytes.
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim nrSize As Integer = CInt(Math.Ceiling(Data.Length / 32))
            Dim result(nrSize - 1) As String

            For i As Integer = 0 To nrSize - 1
                ' 768, 800, and so on up to 992.
                Dim resTemp As String = String.Format("0;{0:00000};", Address + i * 32)
                For ix As Integer = 0 To 31
                    Dim idx As Integer = i * 32 + ix
                    If idx < Data.Length Then
                        resTemp = String.Format("{0}{1:000};", resTemp, Data(idx))
                    Else
                        Exit For
                    End If
                Next
                result(i) = resTemp
            Next
            Return result
        End Function
#End Region

    End Class
#End Region

#Region "DeviceProperties"

    ''' <summary>
    ''' Diese Klasse enthält alle Eigenschaften und Einstellungen, welche im offline-mode gesetzt werden können.
    ''' </summary>
    ''' <remarks>
    ''' das Attribut "Category" wird im Einstell.GIU verwendent
    ''' </remarks>
    Public Class DeviceProperties
        Implements IReadProperty, IWriteProperty

#Region "Enum"
#Region "Properties - Device Allgemeins"

        ''' <summary>
        ''' Unit codes stored in one byte. The byte written is the member's numeric value, so
        ''' reordering members changes what GetData sends.
        ''' </summary>
        Enum eFlowUnit
            Unit_M_S = 0
            Unit_KM_H = 1
            Unit_FT_S = 2
            Unit_MPH = 3
        End Enum
        ''' <summary>
        ''' Stored at offset 210 as its numeric value.
        ''' </summary>
        Enum eVFlowUnit
            Unit_M3_H = 0
            Unit_M3_MIN = 1
            Unit_M3_S = 2
            Unit_L_H = 3
            Unit_L_MIN = 4
            Unit_L_S = 5
            Unit_CFH = 6
            Unit_CFM = 7
            Unit_CFS = 8
        End Enum
        Enum eMFlowUnit
            Unit_KG_H = 0
            Unit_KG_MIN = 1
            Unit_KG_S = 2
            Unit_LB_H = 3
            Unit_LB_MIN = 4
            Unit_LB_S = 5
        End Enum
        Enum eCVolUnit
            Unit_M3 = 0
            Unit_L = 1
            Unit_FT3 = 2
        End Enum
        Enum eCMassUnit
            Unit_KG = 0
            Unit_LB = 1
        End Enum
        Enum eTempUnit
            Unit_C = 0
            Unit_F = 1
        End Enum
        ''' <summary>
        ''' Stored at offset 220. The values run from 0 to 8.
        ''' </summary>
        Enum eProcPUnit
            Unit_BAR = 0
            Unit_KPA = 1
            Unit_MBAR = 2
            Unit_MH2O = 3
            Unit_MHG = 4
            Unit_PSI = 5
            Unit_INH2O = 6
            Unit_INHG = 7
            Unit_TORR = 8
        End Enum
        Enum eAmbiPUnit
            Unit_HPA = 0
            Unit_InHG = 1
            Unit_PSI = 2
        End Enum
        ''' <summary>
        ''' Mask for D_Bits1. Its value matches the &amp;H1 used by the TrendEnable property.
        ''' </summary>
        Private Enum Device1Bits
            TrendEnable = &H1
        End Enum

#End Region

#Region "Properties - FixValues"

        ''' <summary>
        ''' Selection codes for the four display rows, one byte each at offsets 354 to 360.
        ''' </summary>
        Enum eDisplaySel1234  ''' Display R1 - R4
            None = 0
            Flow = 1
            VFlow = 2
            MFlow = 3
            CVol = 4
            CMass = 5
            Temp = 6
            ProcP = 7
            AmbiP = 8
            OpTime = 9
            Standard = 10
        End Enum
        ''' <summary>
        ''' Masks for the byte at F_EnableBits1. The FixValue enable properties use the same values
        ''' as literals, from &amp;H1 for Flow to &amp;H80 for AmbiP.
        ''' </summary>
        Private Enum FixValue1Bits
            EnableFlow = &H1
            EnableVFlow = &H2
            EnableMFlow = &H4
            EnableCVol = &H8
            EnableCMass = &H10
            EnableTemp = &H20
            EnableProcP = &H40
            EnableAmbiP = &H80
        End Enum
        ''' <summary>
        ''' Mask for F_EnableBits2, the same &amp;H1 that FixValueOpTimePEnable uses.
        ''' </summary>
        Private Enum FixValue2Bits
            EnableOpTime = &H1
        End Enum

#End Region

#Region "Properties - Flow"

        ''' <summary>
        ''' Stored as one byte at F_Standard.
        ''' </summary>
        Enum eFlowStandard
            DIN1343 = 0
            DIN1945 = 1
            USER = 2
            LIVE_T = 3
            LIVE_TP = 4
        End Enum
        Enum eProcPType
            REL = 0
            ABS = 1
        End Enum
        Enum eProcPSel
            MEASURED = 0
            FIXED = 1
        End Enum
        Enum eFlowGas
            AIR = 0
            AR = 1
            CO2 = 2
            CO = 3
            HE = 4
            H2 = 5
            CH4 = 6
            N2 = 7
            NO2 = 8
            O2 = 9
            C3H8 = 10
            SO2 = 11
            DRYAIR = 12
            H2O = 13
        End Enum
        ''' <summary>
        ''' Stored as one byte at F_DiamType. The values run from 0 to 17.
        ''' </summary>
        Enum eFlowDiamType
            MM = 0
            CM = 1
            [IN] = 2
            FT = 3
            DN15 = 4
            DN20 = 5
            DN25 = 6
            DN32 = 7
            DN40 = 8
            DN50 = 9
            DN65 = 10
            DN80 = 11
            DN100 = 12
            DN125 = 13
            DN150 = 14
            DN200 = 15
            DN250 = 16
            DN300 = 17
        End Enum
        Enum eFlowProfileType
            TAB = 0
            USER = 1
        End Enum

#End Region
#Region "Properties - Output"

        ''' <summary>
        ''' Anzeige-Davinci Texte: "0-1V", "0-5V", "0-10V", "0-20mA", "4-20mA"
        ''' </summary>
        ''' <remarks></remarks>
        Enum eEndstufe
            ''' <summary>
            ''' Stored as one byte at each output's O_Range offset.
            ''' </summary>
            Endstufe0_1V = 0
            Endstufe0_5V = 1
            Endstufe0_10V = 2
            Endstufe0_20mA = 3
            Endstufe4_20mA = 4
        End Enum
        ''' <summary>
        ''' Stored in each output record's first byte.
        ''' </summary>
        Enum eDataSelect
            Unused = 0
            Flow = 1
            VFlow = 2
            MFlow = 3
            CVol = 4
            CMass = 5
            Temp = 6
            ProcP = 7
        End Enum


#End Region
#Region "Properties - Display"
        ''' <summary>
        ''' Brightness codes. BL100 has the value 0, which is the constructor's choice.
        ''' </summary>
        Enum eDisplayDim
            BL100 = 0
            BL90 = 1
            BL80 = 2
            BL70 = 3
            BL60 = 4
            BL50 = 5
            BL40 = 6
            BL30 = 7
            BL20 = 8
        End Enum

#End Region
#Region "Properties - RS485"
        ''' <summary>
        ''' Stored as one byte at offset 690.
        ''' </summary>
        Enum eModbusMode
            WordSwap = 0
            ByteSwap = 1
            ByteWordSwap = 2
            NoChange = 3
        End Enum
#End Region

#Region "Properties - Alarm/Prealarm"
        ''' <summary>
        ''' Masks for A_Bits1. The alarm enable properties use the same values as literals.
        ''' </summary>
        Private Enum Alarm1Bits
            FlowEnable = &H1
            VFlowEnable = &H2
            MFlowEnable = &H4
            CVolEnable = &H8
            CMassEnable = &H10
            TempEnable = &H20
            ProcPEnable = &H40
        End Enum


#End Region
#Region "Analog-In"
        ''' <summary>
        ''' Stored as one byte at A_AInSelect.
        ''' </summary>
        Enum eAnalogIn
            ' Spannung 0..20V
            ' Current mit (0..20mA)
            ' Current mit (4..20mA)
            Voltage = 0
            Current020 = 1
            Current420 = 2
        End Enum


#End Region

#End Region

#Region "Adress-Enum"
        ''' <summary>
        ''' Offsets inside the 1024-byte DeviceProperties image. The groups below are ordered by
        ''' topic, not by address, and all of them stay below 1024.
        ''' </summary>
        Private Enum eAdrDevice
            D_Bits1 = 0
            D_Bits2 = 1
            D_FDA_Date = 2
            D_FDA_ID = 6
            D_Reserve1 = 10
        End Enum

        ''' <summary>
        ''' Twelve-byte text slots every 12 bytes from 32. D_OpTime covers 140 to 151.
        ''' </summary>
        Private Enum eAdrDescriptions
            D_Device = 32
            D_Flow = 44
            D_VFlow = 56
            D_MFlow = 68
            D_CVol = 80
            D_CMass = 92
            D_Temp = 104
            D_ProcP = 116
            D_AmbiP = 128
            D_OpTime = 140
            D_Reserve1 = 152
        End Enum

        ''' <summary>
        ''' Unit codes, one byte each in 2-byte slots starting at 208.
        ''' </summary>
        Private Enum eAdrUnit
            U_Flow = 208
            U_VFlow = 210
            U_MFlow = 212
            U_CVol = 214
            U_CMass = 216
            U_Temp = 218
            U_ProcP = 220
            U_AmbiP = 222
            U_Reserve1 = 234
        End Enum

        ''' <summary>
        ''' Two enable-bit bytes at 256 and 257, then 4-byte Singles every 4 bytes from 258 to 293.
        ''' </summary>
        Private Enum eAdrFix
            F_EnableBits1 = 256
            F_EnableBits2 = 257
            F_Flow = 258
            F_VFlow = 262
            F_MFlow = 266
            F_CVol = 270
            F_CMass = 274
            F_Temp = 278
            F_ProcP = 282
            F_AmbiP = 286
            F_OpTime = 290
            F_Reserve1 = 294
        End Enum

        ''' <summary>
        ''' Flow settings from 736. The Singles at 746, 750, 758 and 764 take 4 bytes each. The byte
        ''' codes and the UInt16 filter use 2-byte slots.
        ''' </summary>
        Private Enum eAdrFlow
            F_Bits1 = 736
            F_Bits2 = 737
            F_Filter = 738
            F_Standard = 740
            F_ProcPType = 742
            F_ProcPSel = 744
            F_UserProcP = 746
            F_UserProcT = 750
            F_Gas = 754
            F_DiamType = 756
            F_Diam = 758
            F_PFactType = 762
            F_PFact = 764
            F_Reserve1 = 768
        End Enum
        ''' <summary>
        ''' Each analog output has an 8-byte record, at 304 and at 312, plus a 2-byte load resistor
        ''' at 320 and at 322.
        ''' </summary>
        Private Enum eAdrOut
            O_DAC1 = 304
            O_DAC2 = 312
            O_DAC1_LoadRes = 320
            O_DAC2_LoadRes = 322
        End Enum
        ''' <summary>
        ''' Offsets inside one output record, added to O_DAC1 or O_DAC2. So output 2's range sits at
        ''' 312 + 2 = 314 and its high scale at 318.
        ''' </summary>
        Private Enum eAdrOut2
            O_Select = 0
            O_Range = 2
            O_ScaleLo = 4
            O_ScaleHi = 6
        End Enum
        ''' <summary>
        ''' Display bytes from 352. The colors are 2-byte fields from 362 to 379.
        ''' </summary>
        Private Enum eAdrDisp
            D_Bits1 = 352
            D_Bits2 = 353
            D_Row1 = 354
            D_Row2 = 356
            D_Row3 = 358
            D_Row4 = 360
            D_PixCol = 362
            D_PixColAlarm = 364
            D_PixColPreAlarm = 366
            D_BackColor = 368
            D_Dimm = 370
            D_MenuPixCol = 372
            D_MenuPixColSelect = 374
            D_MenuPixColEdit = 376
            D_MenuPixColBack = 378
            D_Reserve1 = 380
        End Enum


        ''' <summary>
        ''' Two bit bytes at 416 and 417, then five Singles per quantity, 4 bytes apart: low,
        ''' pre-low, high, pre-high and hysteresis. Flow covers 418 to 437, and ProcP starts at 538.
        ''' </summary>
        Private Enum eAdrAlarm
            A_Bits1 = 416
            A_Bits2 = 417
            A_FlowLow = 418
            A_PreFlowLow = 422
            A_FlowHi = 426
            A_PreFlowHi = 430
            A_FlowHy = 434
            A_VFlowLow = 438
            A_PreVFlowLow = 442
            A_VFlowHi = 446
            A_PreVFlowHi = 450
            A_VFlowHy = 454
            A_MFlowLow = 458
            A_PreMFlowLow = 462
            A_MFlowHi = 466
            A_PreMFlowHi = 470
            A_MFlowHy = 474
            A_CVolLow = 478
            A_PreCVolLow = 482
            A_CVolHi = 486
            A_PreCVolHi = 490
            A_CVolHy = 494
            A_CMassLow = 498
            A_PreCMassLow = 502
            A_CMassHi = 506
            A_PreCMassHi = 510
            A_CMassHy = 514
            A_TempLow = 518
            A_PreTempLow = 522
            A_TempHi = 526
            A_PreTempHi = 530
            A_TempHy = 534
            A_ProcPLow = 538
            A_PreProcPLow = 542
            A_ProcPHi = 546
            A_PreProcPHi = 550
            A_ProcPHy = 554
            A_Reserve1 = 538
        End Enum

        ''' <summary>
        ''' Analog input from 624. The two scale values are Int16, at 628 and at 632.
        ''' </summary>
        Private Enum eAdrAnalogIn
            A_Bits1 = 624
            A_Bits2 = 625
            A_AInSelect = 626
            A_AInScaleLo = 628
            A_AInScaleHi = 632
            A_Reserve1 = 636
        End Enum


        ''' <summary>
        ''' The RS485 address is a UInt16 at 688, and the Modbus mode is a byte at 690.
        ''' </summary>
        Private Enum eAdrRS485
            R_Addr = 688
            R_ModBusMode = 690
            R_Reserve1 = 692
        End Enum


        ''' <summary>
        ''' The lock state is a byte at 706.
        ''' </summary>
        Private Enum eAdrSwitches
            S_Bits1 = 704
            S_Bits2 = 705
            S_Lock = 706
            S_Reserve1 = 708
        End Enum


#End Region
        ''' <summary>
        ''' Start address of this block, 1024. The same constant also sizes Data below, so the image
        ''' covers device addresses 1024 to 2047.
        ''' </summary>
        Const Address As Integer = 1024
        ''' <summary>
        ''' Address - 1 is the upper bound, so the array has 1024 bytes, indexes 0 to 1023.
        ''' </summary>
        Private Data(Address - 1) As Byte


        '''' Alle Datum-Angaben in diesem Block müssen UTC sein
        <Category("Device")> _
        Public Property TrendEnable() As Boolean
            Get
                ' Bit 0 of the byte at D_Bits1. The setter leaves the other bits as they are.
                Return CBool(Me.Data(eAdrDevice.D_Bits1) And &H1)
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.Data(eAdrDevice.D_Bits1) = Me.Data(eAdrDevice.D_Bits1) Or &H1
                Else
                    Me.Data(eAdrDevice.D_Bits1) = Me.Data(eAdrDevice.D_Bits1) And Not &H1
                End If
            End Set
        End Property
        ''' <summary>
        ''' Excluded from XML together with FDADate, so an XML copy of these settings carries
        ''' neither field.
        ''' </summary>
        <Category("Device"), XmlIgnore()> _
        Public Property FDA_ID() As Int32
            Get
                ' Signed 32-bit ID at offset 6.
                Return BitConverter.ToInt32(Data, eAdrDevice.D_FDA_ID)
            End Get
            Set(ByVal value As Int32)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrDevice.D_FDA_ID, 4)
            End Set
        End Property
        <Category("Device"), XmlIgnore()> _
        Public Property FDADate() As DateTime
            Get
                ' An all-0xFF field, UInt32.MaxValue, is shown as the epoch itself.
                Dim sec As UInt32 = BitConverter.ToUInt32(Data, eAdrDevice.D_FDA_Date)
                If sec = UInt32.MaxValue Then
                    sec = 0
                End If
                ' A count of 5-second steps after the fixed epoch, the same scheme as
                ' DeviceFDAInfo.
                Return #1/1/2000#.AddSeconds(sec * 5)
            End Get
            Set(ByVal value As DateTime)
                ' Rounded to the nearest 5-second step. A time before the epoch makes
                ' Convert.ToUInt32 throw.
                Dim bytes As UInt32 = Convert.ToUInt32(DateDiff(DateInterval.Second, #1/1/2000#, value) / 5)
                Array.Copy(BitConverter.GetBytes(bytes), 0, Me.Data, eAdrDevice.D_FDA_Date, 4)
            End Set
        End Property
#Region "Descriptions"

        <Category("Description")> _
        Public Property Description() As String
            Get
                ' UTF-8 text in a 12-byte slot at 32. NUL bytes and then spaces are trimmed from
                ' both ends, so an all-zero slot reads as an empty string.
                Return System.Text.Encoding.UTF8.GetString(Data, eAdrDescriptions.D_Device, 12).Trim(Chr(0)).Trim
            End Get
            Set(ByVal value As String)
                ' A longer value keeps only the leading characters whose UTF-8 bytes fit in 12,
                ' and the rest of the 12 bytes is padded with spaces.
                SetText(Data, value, eAdrDescriptions.D_Device, 12)
            End Set
        End Property
        <Category("Description")> _
        Public Property DescriptionFlow() As String
            Get
                ' Slot at 44 to 55, decoded and trimmed the same way.
                Return System.Text.Encoding.UTF8.GetString(Data, eAdrDescriptions.D_Flow, 12).Trim(Chr(0)).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_Flow, 12)
            End Set
        End Property
        <Category("Description")> _
        Public Property DescriptionVFlow() As String
            Get
                ' Slot at 56 to 67.
                Return System.Text.Encoding.UTF8.GetString(Data, eAdrDescriptions.D_VFlow, 12).Trim(Chr(0)).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_VFlow, 12)
            End Set
        End Property
        <Category("Description")> _
        Public Property DescriptionMFlow() As String
            Get
                ' Slot at 68 to 79.
                Return System.Text.Encoding.UTF8.GetString(Data, eAdrDescriptions.D_MFlow, 12).Trim(Chr(0)).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_MFlow, 12)
            End Set
        End Property
        <Category("Description")> _
        Public Property DescriptionCVol() As String
            Get
                ' Slot at 80 to 91.
                Return System.Text.Encoding.UTF8.GetString(Data, eAdrDescriptions.D_CVol, 12).Trim(Chr(0)).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_CVol, 12)
            End Set
        End Property
        <Category("Description")> _
        Public Property DescriptionCMass() As String
            Get
                ' Slot at 92 to 103.
                Return System.Text.Encoding.UTF8.GetString(Data, eAdrDescriptions.D_CMass, 12).Trim(Chr(0)).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_CMass, 12)
            End Set
        End Property
        <Category("Description")> _
        Public Property DescriptionTemp() As String
            Get
                ' Slot at 104 to 115.
                Return System.Text.Encoding.UTF8.GetString(Data, eAdrDescriptions.D_Temp, 12).Trim(Chr(0)).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_Temp, 12)
            End Set
        End Property
        <Category("Description")> _
        Public Property DescriptionProcP() As String
            Get
                ' Slot at 116 to 127.
                Return System.Text.Encoding.UTF8.GetString(Data, eAdrDescriptions.D_ProcP, 12).Trim(Chr(0)).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_ProcP, 12)
            End Set
        End Property
        <Category("Description")> _
        Public Property DescriptionAmbiP() As String
            Get
                ' Slot at 128 to 139.
                Return System.Text.Encoding.UTF8.GetString(Data, eAdrDescriptions.D_AmbiP, 12).Trim(Chr(0)).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_AmbiP, 12)
            End Set
        End Property
        <Category("Description")> _
        Public Property DescriptionOpTime() As String
            Get
                ' Slot at 140 to 151, the last text slot before the reserved area at 152.
                Return System.Text.Encoding.UTF8.GetString(Data, eAdrDescriptions.D_OpTime, 12).Trim(Chr(0)).Trim
            End Get
            Set(ByVal value As String)
                SetText(Data, value, eAdrDescriptions.D_OpTime, 12)
            End Set
        End Property

#End Region


#Region "Unit"
        <Category("Unit")> _
        Public Property UnitFlow() As eFlowUnit
            Get
                ' Byte at 208 cast to the enum. CType does not range-check, so a byte of 7 comes
                ' back as an unnamed eFlowUnit value.
                Return CType(Me.Data(eAdrUnit.U_Flow), eFlowUnit)
            End Get
            Set(ByVal value As eFlowUnit)
                ' The enum's number is narrowed into the byte. Every defined member fits.
                Me.Data(eAdrUnit.U_Flow) = value
            End Set
        End Property

        <Category("Unit")> _
        Public Property UnitVFlow() As eVFlowUnit
            Get
                ' Byte at 210.
                Return CType(Me.Data(eAdrUnit.U_VFlow), eVFlowUnit)
            End Get
            Set(ByVal value As eVFlowUnit)
                Me.Data(eAdrUnit.U_VFlow) = value
            End Set
        End Property
        <Category("Unit")> _
        Public Property UnitMFlow() As eMFlowUnit
            Get
                ' Byte at 212.
                Return CType(Me.Data(eAdrUnit.U_MFlow), eMFlowUnit)
            End Get
            Set(ByVal value As eMFlowUnit)
                Me.Data(eAdrUnit.U_MFlow) = value
            End Set
        End Property
        <Category("Unit")> _
        Public Property UnitCVol() As eCVolUnit
            Get
                ' Byte at 214.
                Return CType(Me.Data(eAdrUnit.U_CVol), eCVolUnit)
            End Get
            Set(ByVal value As eCVolUnit)
                Me.Data(eAdrUnit.U_CVol) = value
            End Set
        End Property
        <Category("Unit")> _
        Public Property UnitCMass() As eCMassUnit
            Get
                ' Byte at 216.
                Return CType(Me.Data(eAdrUnit.U_CMass), eCMassUnit)
            End Get
            Set(ByVal value As eCMassUnit)
                Me.Data(eAdrUnit.U_CMass) = value
            End Set
        End Property
        <Category("Unit")> _
        Public Property UnitTemp() As eTempUnit
            Get
                ' Byte at 218.
                Return CType(Me.Data(eAdrUnit.U_Temp), eTempUnit)
            End Get
            Set(ByVal value As eTempUnit)
                Me.Data(eAdrUnit.U_Temp) = value
            End Set
        End Property
        <Category("Unit")> _
        Public Property UnitProcP() As eProcPUnit
            Get
                ' Byte at 220.
                Return CType(Me.Data(eAdrUnit.U_ProcP), eProcPUnit)
            End Get
            Set(ByVal value As eProcPUnit)
                Me.Data(eAdrUnit.U_ProcP) = value
            End Set
        End Property
        <Category("Unit")> _
        Public Property UnitAmbiP() As eAmbiPUnit
            Get
                ' Byte at 222.
                Return CType(Me.Data(eAdrUnit.U_AmbiP), eAmbiPUnit)
            End Get
            Set(ByVal value As eAmbiPUnit)
                Me.Data(eAdrUnit.U_AmbiP) = value
            End Set
        End Property

#End Region

#Region "FixValues"
        '''' FixValues 
        <Category("FixValue")> _
        Public Property FixValueFlowEnable() As Boolean
            Get
                ' Bit 0 of the enable byte at 256.
                Return CBool(Me.Data(eAdrFix.F_EnableBits1) And &H1)
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ' Or sets only this bit, and And Not clears only this bit, so the other seven
                    ' enable flags keep their state.
                    Me.Data(eAdrFix.F_EnableBits1) = Me.Data(eAdrFix.F_EnableBits1) Or &H1
                Else
                    Me.Data(eAdrFix.F_EnableBits1) = Me.Data(eAdrFix.F_EnableBits1) And Not &H1
                End If
            End Set
        End Property
        <Category("FixValue")> _
        Public Property FixValueVFlowEnable() As Boolean
            Get
                ' Bit 1, mask &H2.
                Return CBool(Me.Data(eAdrFix.F_EnableBits1) And &H2)
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.Data(eAdrFix.F_EnableBits1) = Me.Data(eAdrFix.F_EnableBits1) Or &H2
                Else
                    Me.Data(eAdrFix.F_EnableBits1) = Me.Data(eAdrFix.F_EnableBits1) And Not &H2
                End If
            End Set
        End Property
        <Category("FixValue")> _
        Public Property FixValueMFlowEnable() As Boolean
            Get
                ' Bit 2, mask &H4.
                Return CBool(Me.Data(eAdrFix.F_EnableBits1) And &H4)
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.Data(eAdrFix.F_EnableBits1) = Me.Data(eAdrFix.F_EnableBits1) Or &H4
                Else
                    Me.Data(eAdrFix.F_EnableBits1) = Me.Data(eAdrFix.F_EnableBits1) And Not &H4
                End If
            End Set
        End Property
        <Category("FixValue")> _
       Public Property FixValueCVolEnable() As Boolean
            Get
                ' Bit 3, mask &H8.
                Return CBool(Me.Data(eAdrFix.F_EnableBits1) And &H8)
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.Data(eAdrFix.F_EnableBits1) = Me.Data(eAdrFix.F_EnableBits1) Or &H8
                Else
                    Me.Data(eAdrFix.F_EnableBits1) = Me.Data(eAdrFix.F_EnableBits1) And Not &H8
                End If
            End Set
        End Property
        <Category("FixValue")> _
      Public Property FixValueCMassEnable() As Boolean
            Get
                ' Bit 4, mask &H10.
                Return CBool(Me.Data(eAdrFix.F_EnableBits1) And &H10)
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.Data(eAdrFix.F_EnableBits1) = Me.Data(eAdrFix.F_EnableBits1) Or &H10
                Else
                    Me.Data(eAdrFix.F_EnableBits1) = Me.Data(eAdrFix.F_EnableBits1) And Not &H10
                End If
            End Set
        End Property
        <Category("FixValue")> _
       Public Property FixValueTempEnable() As Boolean
            Get
                ' Bit 5, mask &H20.
                Return CBool(Me.Data(eAdrFix.F_EnableBits1) And &H20)
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.Data(eAdrFix.F_EnableBits1) = Me.Data(eAdrFix.F_EnableBits1) Or &H20
                Else
                    Me.Data(eAdrFix.F_EnableBits1) = Me.Data(eAdrFix.F_EnableBits1) And Not &H20
                End If
            End Set
        End Property
        <Category("FixValue")> _
      Public Property FixValueProcPEnable() As Boolean
            Get
                ' Bit 6, mask &H40.
                Return CBool(Me.Data(eAdrFix.F_EnableBits1) And &H40)
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.Data(eAdrFix.F_EnableBits1) = Me.Data(eAdrFix.F_EnableBits1) Or &H40
                Else
                    Me.Data(eAdrFix.F_EnableBits1) = Me.Data(eAdrFix.F_EnableBits1) And Not &H40
                End If
            End Set
        End Property
        <Category("FixValue")> _
     Public Property FixValueAmbiPEnable() As Boolean
            Get
                ' Bit 7, mask &H80, the last flag in this byte.
                Return CBool(Me.Data(eAdrFix.F_EnableBits1) And &H80)
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.Data(eAdrFix.F_EnableBits1) = Me.Data(eAdrFix.F_EnableBits1) Or &H80
                Else
                    Me.Data(eAdrFix.F_EnableBits1) = Me.Data(eAdrFix.F_EnableBits1) And Not &H80
                End If
            End Set
        End Property
        '''' FixValueOpTime
        <Category("FixValue")> _
            Public Property FixValueOpTimePEnable() As Boolean
            Get
                ' Bit 0 of the second enable byte at 257.
                Return CBool(Me.Data(eAdrFix.F_EnableBits2) And &H1)
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.Data(eAdrFix.F_EnableBits2) = Me.Data(eAdrFix.F_EnableBits2) Or &H1
                Else
                    Me.Data(eAdrFix.F_EnableBits2) = Me.Data(eAdrFix.F_EnableBits2) And Not &H1
                End If
            End Set
        End Property
        <Category("FixValue")> _
      Public Property FixValueFlow() As Single
            Get
                ' Single at 258 to 261.
                Return BitConverter.ToSingle(Data, eAdrFix.F_Flow)
            End Get
            Set(ByVal value As Single)
                ' Copies exactly the 4 bytes of the Single, so the neighbouring fields at 262 are
                ' untouched.
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrFix.F_Flow, 4)
            End Set
        End Property
        <Category("FixValue")> _
       Public Property FixValueVFlow() As Single
            Get
                ' Single at 262.
                Return BitConverter.ToSingle(Data, eAdrFix.F_VFlow)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrFix.F_VFlow, 4)
            End Set
        End Property
        <Category("FixValue")> _
          Public Property FixValueMFlow() As Single
            Get
                ' Single at 266.
                Return BitConverter.ToSingle(Data, eAdrFix.F_MFlow)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrFix.F_MFlow, 4)
            End Set
        End Property
        <Category("FixValue")> _
            Public Property FixValueCVol() As Single
            Get
                ' Single at 270.
                Return BitConverter.ToSingle(Data, eAdrFix.F_CVol)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrFix.F_CVol, 4)
            End Set
        End Property
        <Category("FixValue")> _
         Public Property FixValueCMass() As Single
            Get
                ' Single at 274.
                Return BitConverter.ToSingle(Data, eAdrFix.F_CMass)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrFix.F_CMass, 4)
            End Set
        End Property
        <Category("FixValue")> _
            Public Property FixValueTemp() As Single
            Get
                ' Single at 278.
                Return BitConverter.ToSingle(Data, eAdrFix.F_Temp)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrFix.F_Temp, 4)
            End Set
        End Property
        <Category("FixValue")> _
        Public Property FixValueProcP() As Single
            Get
                ' Single at 282.
                Return BitConverter.ToSingle(Data, eAdrFix.F_ProcP)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrFix.F_ProcP, 4)
            End Set
        End Property
        <Category("FixValue")> _
              Public Property FixValueAmbiP() As Single
            Get
                ' Single at 286.
                Return BitConverter.ToSingle(Data, eAdrFix.F_AmbiP)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrFix.F_AmbiP, 4)
            End Set
        End Property
        <Category("FixValue")> _
        Public Property FixValueOpTime() As Single
            Get
                ' Single at 290 to 293. The reserved area starts at 294.
                Return BitConverter.ToSingle(Data, eAdrFix.F_OpTime)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrFix.F_OpTime, 4)
            End Set
        End Property
#End Region

#Region "Output"
        <Category("Output")> _
        Public Property Out1Select() As eDataSelect
            Get
                ' Data-source code for output 1, at the record's first byte 304. O_Select is 0, so
                ' no offset is added.
                Return CType(Me.Data(eAdrOut.O_DAC1), eDataSelect)
            End Get
            Set(ByVal value As eDataSelect)
                Me.Data(eAdrOut.O_DAC1) = value
            End Set
        End Property


        <Category("Output")> _
        Public Property Out1Range() As eEndstufe
            Get
                ' Range byte at 304 + 2 = 306.
                Return CType(Me.Data(eAdrOut.O_DAC1 + eAdrOut2.O_Range), eEndstufe)
            End Get
            Set(ByVal value As eEndstufe)
                Me.Data(eAdrOut.O_DAC1 + eAdrOut2.O_Range) = value
            End Set
        End Property
        <Category("Output")> _
            Public Property Out1Low() As Int16

            Get
                ' Signed 16-bit low scale at 308.
                Return BitConverter.ToInt16(Data, eAdrOut.O_DAC1 + eAdrOut2.O_ScaleLo)
            End Get
            Set(ByVal value As Int16)
                ' Copies exactly 2 bytes, so any value from -32768 to 32767 fits.
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrOut.O_DAC1 + eAdrOut2.O_ScaleLo, 2)
            End Set
        End Property
        <Category("Output")> _
            Public Property Out1Hi() As Int16
            Get
                ' High scale at 310.
                Return BitConverter.ToInt16(Data, eAdrOut.O_DAC1 + eAdrOut2.O_ScaleHi)
            End Get
            Set(ByVal value As Int16)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrOut.O_DAC1 + eAdrOut2.O_ScaleHi, 2)
            End Set
        End Property
        <Category("Output")> _
        Public Property Out1LoadResistor() As UInt16
            Get
                ' Load resistor at 320, outside the 8-byte record.
                Return BitConverter.ToUInt16(Data, eAdrOut.O_DAC1_LoadRes)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrOut.O_DAC1_LoadRes, 2)
            End Set
        End Property


        <Category("Output")> _
        Public Property Out2Select() As eDataSelect
            Get
                ' Output 2's record starts at 312.
                Return CType(Me.Data(eAdrOut.O_DAC2), eDataSelect)
            End Get
            Set(ByVal value As eDataSelect)
                Me.Data(eAdrOut.O_DAC2) = value
            End Set
        End Property
        <Category("Output")> _
            Public Property Out2Range() As eEndstufe
            Get
                ' Range byte at 314.
                Return CType(Me.Data(eAdrOut.O_DAC2 + eAdrOut2.O_Range), eEndstufe)
            End Get
            Set(ByVal value As eEndstufe)
                Me.Data(eAdrOut.O_DAC2 + eAdrOut2.O_Range) = value
            End Set
        End Property
        <Category("Output")> _
            Public Property Out2Low() As Int16
            Get
                ' Low scale at 316.
                Return BitConverter.ToInt16(Data, eAdrOut.O_DAC2 + eAdrOut2.O_ScaleLo)
            End Get
            Set(ByVal value As Int16)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrOut.O_DAC2 + eAdrOut2.O_ScaleLo, 2)
            End Set
        End Property
        <Category("Output")> _
            Public Property Out2Hi() As Int16
            Get
                ' High scale at 318.
                Return BitConverter.ToInt16(Data, eAdrOut.O_DAC2 + eAdrOut2.O_ScaleHi)
            End Get
            Set(ByVal value As Int16)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrOut.O_DAC2 + eAdrOut2.O_ScaleHi, 2)
            End Set
        End Property
        <Category("Output")> _
          Public Property Out2LoadResistor() As UInt16
            Get

                ' Load resistor at 322.
                Return BitConverter.ToUInt16(Data, eAdrOut.O_DAC2_LoadRes)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrOut.O_DAC2_LoadRes, 2)
            End Set
        End Property
#End Region

#Region "Display"

        '''' Display Bits
        <Category("Display")> _
            Public Property DisplayRow1() As eDisplaySel1234
            Get
                ' Byte at 354 cast to the enum without a range check.
                Return CType(Me.Data(eAdrDisp.D_Row1), eDisplaySel1234)
            End Get
            Set(ByVal value As eDisplaySel1234)
                Me.Data(eAdrDisp.D_Row1) = value
            End Set
        End Property

        <Category("Display")> _
            Public Property DisplayRow2() As eDisplaySel1234
            Get
                ' Byte at 356.
                Return CType(Me.Data(eAdrDisp.D_Row2), eDisplaySel1234)
            End Get
            Set(ByVal value As eDisplaySel1234)
                Me.Data(eAdrDisp.D_Row2) = value
            End Set
        End Property

        <Category("Display")> _
            Public Property DisplayRow3() As eDisplaySel1234
            Get
                ' Byte at 358.
                Return CType(Me.Data(eAdrDisp.D_Row3), eDisplaySel1234)
            End Get
            Set(ByVal value As eDisplaySel1234)
                Me.Data(eAdrDisp.D_Row3) = value
            End Set
        End Property

        <Category("Display")> _
            Public Property DisplayRow4() As eDisplaySel1234
            Get
                ' Byte at 360.
                Return CType(Me.Data(eAdrDisp.D_Row4), eDisplaySel1234)
            End Get
            Set(ByVal value As eDisplaySel1234)
                Me.Data(eAdrDisp.D_Row4) = value
            End Set
        End Property

        <Category("Display"), XmlIgnore()> _
        Public Property PixelColor() As System.Drawing.Color
            Get
                ' Two bytes at 362 hold a 5-6-5 packed color, which UShortToColor expands to 8-bit
                ' channels.
                Dim color As UInt16 = BitConverter.ToUInt16(Data, eAdrDisp.D_PixCol)
                Return UShortToColor(color)
            End Get
            Set(ByVal value As Color)
                ' ColorToBytes keeps only the top 5, 6 and 5 bits. Color.White stores FFFF and
                ' reads back as RGB 248, 252, 248.
                Array.Copy(ColorToBytes(value), 0, Me.Data, eAdrDisp.D_PixCol, 2)
            End Set
        End Property
        ''' <summary>
        ''' Hidden string twin of PixelColor. The Color property is XmlIgnore, so the color goes
        ''' into XML as this HTML text, for example "#F8FCF8" after a white round trip.
        ''' </summary>
        <Browsable(False)> _
            Public Property PixelColorStr() As String
            Get
                Return ColorTranslator.ToHtml(PixelColor)
            End Get
            Set(ByVal value As String)
                ' FromHtml accepts names such as "White" as well as "#RRGGBB". The PixelColor
                ' setter then narrows the result to 5-6-5.
                PixelColor = System.Drawing.ColorTranslator.FromHtml(value)
            End Set
        End Property

        <Category("Display"), XmlIgnore()> _
            Public Property PixelColorAlarm() As System.Drawing.Color
            Get
                ' Alarm color at 364.
                Dim color As UInt16 = BitConverter.ToUInt16(Data, eAdrDisp.D_PixColAlarm)
                Return UShortToColor(color)
            End Get
            Set(ByVal value As Color)
                Array.Copy(ColorToBytes(value), 0, Me.Data, eAdrDisp.D_PixColAlarm, 2)
            End Set
        End Property
        <Browsable(False)> _
            Public Property PixelColorAlarmStr() As String
            Get
                ' HTML text of the alarm color for XML. Red reads back as "#F80000".
                Return ColorTranslator.ToHtml(PixelColorAlarm)
            End Get
            Set(ByVal value As String)
                PixelColorAlarm = System.Drawing.ColorTranslator.FromHtml(value)
            End Set
        End Property

        <Category("Display"), XmlIgnore()> _
           Public Property PixelColorPreAlarm() As System.Drawing.Color
            Get
                ' Pre-alarm color at 366.
                Dim color As UInt16 = BitConverter.ToUInt16(Data, eAdrDisp.D_PixColPreAlarm)
                Return UShortToColor(color)
            End Get
            Set(ByVal value As Color)
                Array.Copy(ColorToBytes(value), 0, Me.Data, eAdrDisp.D_PixColPreAlarm, 2)
            End Set
        End Property
        <Browsable(False)> _
            Public Property PixelColorPreAlarmStr() As String
            Get
                ' HTML text of the pre-alarm color.
                Return ColorTranslator.ToHtml(PixelColorPreAlarm)
            End Get
            Set(ByVal value As String)
                PixelColorPreAlarm = System.Drawing.ColorTranslator.FromHtml(value)
            End Set
        End Property

        <Category("Display"), XmlIgnore()> _
      Public Property BackgroundColor() As System.Drawing.Color
            Get
                ' Background color at 368.
                Dim color As UInt16 = BitConverter.ToUInt16(Data, eAdrDisp.D_BackColor)
                Return UShortToColor(color)
            End Get
            Set(ByVal value As Color)
                Array.Copy(ColorToBytes(value), 0, Me.Data, eAdrDisp.D_BackColor, 2)
            End Set
        End Property
        <Browsable(False)> _
            Public Property BackgroundColorStr() As String
            Get
                ' HTML text of the background color. Black reads back as "#000000".
                Return ColorTranslator.ToHtml(BackgroundColor)
            End Get
            Set(ByVal value As String)
                BackgroundColor = System.Drawing.ColorTranslator.FromHtml(value)
            End Set
        End Property


        <Category("Display")> _
             Public Property BacklightBrightness() As eDisplayDim
            Get
                ' Byte at 370 cast to eDisplayDim without a range check.
                Return CType(Data(eAdrDisp.D_Dimm), eDisplayDim)
            End Get
            Set(ByVal value As eDisplayDim)
                Data(eAdrDisp.D_Dimm) = value
            End Set
        End Property

        ' Menu
        <Category("Display"), XmlIgnore()> _
      Public Property MenuPixelColor() As System.Drawing.Color
            Get
                ' Menu text color at 372.
                Dim color As UInt16 = BitConverter.ToUInt16(Data, eAdrDisp.D_MenuPixCol)
                Return UShortToColor(color)
            End Get
            Set(ByVal value As Color)
                Array.Copy(ColorToBytes(value), 0, Me.Data, eAdrDisp.D_MenuPixCol, 2)
            End Set
        End Property
        <Browsable(False)> _
            Public Property MenuPixelColorStr() As String
            Get
                ' HTML text for the menu color. Setting it goes through the same 5-6-5 packing.
                Return ColorTranslator.ToHtml(MenuPixelColor)
            End Get
            Set(ByVal value As String)
                MenuPixelColor = ColorTranslator.FromHtml(value)
            End Set
        End Property

        <Category("Display"), XmlIgnore()> _
      Public Property MenuPixelColorSelect() As System.Drawing.Color
            Get
                ' Menu selection color at 374.
                Dim color As UInt16 = BitConverter.ToUInt16(Data, eAdrDisp.D_MenuPixColSelect)
                Return UShortToColor(color)
            End Get
            Set(ByVal value As Color)
                Array.Copy(ColorToBytes(value), 0, Me.Data, eAdrDisp.D_MenuPixColSelect, 2)
            End Set
        End Property
        <Browsable(False)> _
            Public Property MenuPixelColorSelectStr() As String
            Get
                ' HTML text for the selection color.
                Return ColorTranslator.ToHtml(MenuPixelColorSelect)
            End Get
            Set(ByVal value As String)
                MenuPixelColorSelect = ColorTranslator.FromHtml(value)
            End Set
        End Property
        <Category("Display"), XmlIgnore()> _
     Public Property MenuPixelColorEdit() As System.Drawing.Color
            Get
                ' Menu edit color at 376.
                Dim color As UInt16 = BitConverter.ToUInt16(Data, eAdrDisp.D_MenuPixColEdit)
                Return UShortToColor(color)
            End Get
            Set(ByVal value As Color)
                Array.Copy(ColorToBytes(value), 0, Me.Data, eAdrDisp.D_MenuPixColEdit, 2)
            End Set
        End Property
        <Browsable(False)> _
            Public Property MenuPixelColorEditStr() As String
            Get
                ' HTML text for the edit color.
                Return ColorTranslator.ToHtml(MenuPixelColorEdit)
            End Get
            Set(ByVal value As String)
                MenuPixelColorEdit = ColorTranslator.FromHtml(value)
            End Set
        End Property

        <Category("Display"), XmlIgnore()> _
     Public Property MenuBackgroundColor() As System.Drawing.Color
            Get
                ' Menu background color at 378, the last color field before the reserved area at
                ' 380.
                Dim color As UInt16 = BitConverter.ToUInt16(Data, eAdrDisp.D_MenuPixColBack)
                Return UShortToColor(color)
            End Get
            Set(ByVal value As Color)
                Array.Copy(ColorToBytes(value), 0, Me.Data, eAdrDisp.D_MenuPixColBack, 2)
            End Set
        End Property
        <Browsable(False)> _
            Public Property MenuBackgroundColorStr() As String
            Get
                ' HTML text for the menu background color.
                Return ColorTranslator.ToHtml(MenuBackgroundColor)
            End Get
            Set(ByVal value As String)
                MenuBackgroundColor = ColorTranslator.FromHtml(value)
            End Set
        End Property

#End Region

#Region "Alarm"
        'Alarm
        <Category("Alarm")> _
        Public Property AlarmFlowEnable() As Boolean
            Get
                ' Bit 0 of the alarm byte at 416.
                Return CBool(Me.Data(eAdrAlarm.A_Bits1) And &H1)
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ' Sets only this bit. The other alarm enables stay as they were.
                    Me.Data(eAdrAlarm.A_Bits1) = Me.Data(eAdrAlarm.A_Bits1) Or &H1
                Else
                    Me.Data(eAdrAlarm.A_Bits1) = Me.Data(eAdrAlarm.A_Bits1) And Not &H1
                End If
            End Set
        End Property
        <Category("Alarm")> _
        Public Property AlarmVFlowEnable() As Boolean
            Get
                ' Bit 1, mask &H2.
                Return CBool(Me.Data(eAdrAlarm.A_Bits1) And &H2)
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.Data(eAdrAlarm.A_Bits1) = Me.Data(eAdrAlarm.A_Bits1) Or &H2
                Else
                    Me.Data(eAdrAlarm.A_Bits1) = Me.Data(eAdrAlarm.A_Bits1) And Not &H2
                End If
            End Set
        End Property
        <Category("Alarm")> _
        Public Property AlarmMFlowEnable() As Boolean
            Get
                ' Bit 2, mask &H4.
                Return CBool(Me.Data(eAdrAlarm.A_Bits1) And &H4)
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.Data(eAdrAlarm.A_Bits1) = Me.Data(eAdrAlarm.A_Bits1) Or &H4
                Else
                    Me.Data(eAdrAlarm.A_Bits1) = Me.Data(eAdrAlarm.A_Bits1) And Not &H4
                End If
            End Set
        End Property
        <Category("Alarm")> _
        Public Property AlarmCVolEnable() As Boolean
            Get
                ' Bit 3, mask &H8.
                Return CBool(Me.Data(eAdrAlarm.A_Bits1) And &H8)
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.Data(eAdrAlarm.A_Bits1) = Me.Data(eAdrAlarm.A_Bits1) Or &H8
                Else
                    Me.Data(eAdrAlarm.A_Bits1) = Me.Data(eAdrAlarm.A_Bits1) And Not &H8
                End If
            End Set
        End Property
        <Category("Alarm")> _
        Public Property AlarmCMassEnable() As Boolean
            Get
                ' Bit 4, mask &H10.
                Return CBool(Me.Data(eAdrAlarm.A_Bits1) And &H10)
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.Data(eAdrAlarm.A_Bits1) = Me.Data(eAdrAlarm.A_Bits1) Or &H10
                Else
                    Me.Data(eAdrAlarm.A_Bits1) = Me.Data(eAdrAlarm.A_Bits1) And Not &H10
                End If
            End Set
        End Property
        <Category("Alarm")> _
        Public Property AlarmTempEnable() As Boolean
            Get
                ' Bit 5, mask &H20.
                Return CBool(Me.Data(eAdrAlarm.A_Bits1) And &H20)
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.Data(eAdrAlarm.A_Bits1) = Me.Data(eAdrAlarm.A_Bits1) Or &H20
                Else
                    Me.Data(eAdrAlarm.A_Bits1) = Me.Data(eAdrAlarm.A_Bits1) And Not &H20
                End If
            End Set
        End Property
        <Category("Alarm")> _
        Public Property AlarmProcPEnable() As Boolean
            Get
                ' Bit 6, mask &H40.
                Return CBool(Me.Data(eAdrAlarm.A_Bits1) And &H40)
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.Data(eAdrAlarm.A_Bits1) = Me.Data(eAdrAlarm.A_Bits1) Or &H40
                Else
                    Me.Data(eAdrAlarm.A_Bits1) = Me.Data(eAdrAlarm.A_Bits1) And Not &H40
                End If
            End Set
        End Property
        '''' Flow
        <Category("Alarm")> _
        Public Property AlarmFlowLow() As Single
            Get
                ' Single at 418, the first of the five Flow thresholds.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_FlowLow)
            End Get
            Set(ByVal value As Single)
                ' Copies the 4 bytes of the Single without touching the next threshold at 422.
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_FlowLow, 4)
            End Set
        End Property
        <Category("Alarm")> _
        Public Property PreAlarmFlowLow() As Single
            Get
                ' Single at 422.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_PreFlowLow)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_PreFlowLow, 4)
            End Set
        End Property
        <Category("Alarm")> _
        Public Property AlarmFlowHi() As Single
            Get
                ' Single at 426.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_FlowHi)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_FlowHi, 4)
            End Set
        End Property
        <Category("Alarm")> _
        Public Property PreAlarmFlowHi() As Single
            Get
                ' Single at 430.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_PreFlowHi)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_PreFlowHi, 4)
            End Set
        End Property
        <Category("Alarm")> _
        Public Property AlarmFlowHy() As Single
            Get
                ' Single at 434.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_FlowHy)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_FlowHy, 4)
            End Set
        End Property
        '''' VFlow
        <Category("Alarm")> _
       Public Property AlarmVFlowLow() As Single
            Get
                ' Single at 438, the first of the VFlow group.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_VFlowLow)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_VFlowLow, 4)
            End Set
        End Property
        <Category("Alarm")> _
        Public Property PreAlarmVFlowLow() As Single
            Get
                ' Single at 442.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_PreVFlowLow)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_PreVFlowLow, 4)
            End Set
        End Property
        <Category("Alarm")> _
        Public Property AlarmVFlowHi() As Single
            Get
                ' Single at 446.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_VFlowHi)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_VFlowHi, 4)
            End Set
        End Property
        <Category("Alarm")> _
    Public Property PreAlarmVFlowHi() As Single
            Get
                ' Single at 450.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_PreVFlowHi)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_PreVFlowHi, 4)
            End Set
        End Property
        <Category("Alarm")> _
        Public Property AlarmVFlowHy() As Single
            Get
                ' Single at 454.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_VFlowHy)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_VFlowHy, 4)
            End Set
        End Property
        '''' MFlow
        <Category("Alarm")> _
        Public Property AlarmMFlowLow() As Single
            Get
                ' Single at 458, the first of the MFlow group.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_MFlowLow)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_MFlowLow, 4)
            End Set
        End Property
        <Category("Alarm")> _
        Public Property PreAlarmMFlowLow() As Single
            Get
                ' Single at 462.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_PreMFlowLow)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_PreMFlowLow, 4)
            End Set
        End Property
        <Category("Alarm")> _
        Public Property AlarmMFlowHi() As Single
            Get
                ' Single at 466.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_MFlowHi)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_MFlowHi, 4)
            End Set
        End Property
        <Category("Alarm")> _
    Public Property PreAlarmMFlowHi() As Single
            Get
                ' Single at 470.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_PreMFlowHi)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_PreMFlowHi, 4)
            End Set
        End Property
        <Category("Alarm")> _
        Public Property AlarmMFlowHy() As Single
            Get
                ' Single at 474.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_MFlowHy)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_MFlowHy, 4)
            End Set
        End Property
        '''' CVol
        <Category("Alarm")> _
        Public Property AlarmCVolLow() As Single
            Get
                ' Single at 478, the first of the CVol group.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_CVolLow)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_CVolLow, 4)
            End Set
        End Property
        <Category("Alarm")> _
        Public Property PreAlarmCVolLow() As Single
            Get
                ' Single at 482.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_PreCVolLow)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_PreCVolLow, 4)
            End Set
        End Property
        <Category("Alarm")> _
        Public Property AlarmCVolHi() As Single
            Get
                ' Single at 486.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_CVolHi)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_CVolHi, 4)
            End Set
        End Property
        <Category("Alarm")> _
    Public Property PreAlarmCVolHi() As Single
            Get
                ' Single at 490.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_PreCVolHi)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_PreCVolHi, 4)
            End Set
        End Property
        <Category("Alarm")> _
        Public Property AlarmCVolHy() As Single
            Get
                ' Single at 494.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_CVolHy)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_CVolHy, 4)
            End Set
        End Property
        '''' CMass
        <Category("Alarm")> _
        Public Property AlarmCMassLow() As Single
            Get
                ' Single at 498, the first of the CMass group.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_CMassLow)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_CMassLow, 4)
            End Set
        End Property
        <Category("Alarm")> _
        Public Property PreAlarmCMassLow() As Single
            Get
                ' Single at 502.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_PreCMassLow)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_PreCMassLow, 4)
            End Set
        End Property
        <Category("Alarm")> _
        Public Property AlarmCMassHi() As Single
            Get
                ' Single at 506.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_CMassHi)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_CMassHi, 4)
            End Set
        End Property
        <Category("Alarm")> _
    Public Property PreAlarmCMassHi() As Single
            Get
                ' Single at 510.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_PreCMassHi)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_PreCMassHi, 4)
            End Set
        End Property
        <Category("Alarm")> _
        Public Property AlarmCMassHy() As Single
            Get
                ' Single at 514.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_CMassHy)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_CMassHy, 4)
            End Set
        End Property
        '''' Temp
        <Category("Alarm")> _
        Public Property AlarmTempLow() As Single
            Get
                ' Single at 518, the first of the Temp group.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_TempLow)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_TempLow, 4)
            End Set
        End Property
        <Category("Alarm")> _
        Public Property PreAlarmTempLow() As Single
            Get
                ' Single at 522.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_PreTempLow)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_PreTempLow, 4)
            End Set
        End Property
        <Category("Alarm")> _
        Public Property AlarmTempHi() As Single
            Get
                ' Single at 526.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_TempHi)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_TempHi, 4)
            End Set
        End Property
        <Category("Alarm")> _
    Public Property PreAlarmTempHi() As Single
            Get
                ' Single at 530.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_PreTempHi)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_PreTempHi, 4)
            End Set
        End Property
        <Category("Alarm")> _
        Public Property AlarmTempHy() As Single
            Get
                ' Single at 534.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_TempHy)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_TempHy, 4)
            End Set
        End Property
        '''' ProcP
        <Category("Alarm")> _
        Public Property AlarmProcPLow() As Single
            Get
                ' Single at 538, the first of the ProcP group.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_ProcPLow)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_ProcPLow, 4)
            End Set
        End Property
        <Category("Alarm")> _
        Public Property PreAlarmProcPLow() As Single
            Get
                ' Single at 542.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_PreProcPLow)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_PreProcPLow, 4)
            End Set
        End Property
        <Category("Alarm")> _
        Public Property AlarmProcPHi() As Single
            Get
                ' Single at 546.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_ProcPHi)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_ProcPHi, 4)
            End Set
        End Property
        <Category("Alarm")> _
        Public Property PreAlarmProcPHi() As Single
            Get
                ' Single at 550.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_PreProcPHi)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_PreProcPHi, 4)
            End Set
        End Property
        <Category("Alarm")> _
        Public Property AlarmProcPHy() As Single
            Get
                ' Single at 554 to 557.
                Return BitConverter.ToSingle(Data, eAdrAlarm.A_ProcPHy)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAlarm.A_ProcPHy, 4)
            End Set
        End Property


#End Region

#Region "AnalogIn"
        <Category("AnalogIn")> _
        Public Property AnalogInType() As eAnalogIn
            Get
                ' Byte at 626 cast to eAnalogIn without a range check.
                Return CType(Me.Data(eAdrAnalogIn.A_AInSelect), eAnalogIn)
            End Get
            Set(ByVal value As eAnalogIn)
                Me.Data(eAdrAnalogIn.A_AInSelect) = value
            End Set
        End Property

        <Category("AnalogIn")> _
        Public Property AnalogInScaleLow() As Int16
            Get
                ' Int16 at 628.
                Return BitConverter.ToInt16(Data, eAdrAnalogIn.A_AInScaleLo)
            End Get
            Set(ByVal value As Int16)
                ' Copies 2 bytes, so the range is -32768 to 32767.
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAnalogIn.A_AInScaleLo, 2)
            End Set
        End Property

        <Category("AnalogIn")> _
        Public Property AnalogInScaleHigh() As Int16
            Get
                ' Int16 at 632. Only two of the four bytes up to 636 are used.
                Return BitConverter.ToInt16(Data, eAdrAnalogIn.A_AInScaleHi)
            End Get
            Set(ByVal value As Int16)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrAnalogIn.A_AInScaleHi, 2)
            End Set
        End Property
#End Region

#Region "RS485"
        <Category("RS485")> _
        Public Property RS485Address() As UInt16

            Get
                ' UInt16 at 688, from 0 to 65535.
                Return BitConverter.ToUInt16(Data, eAdrRS485.R_Addr)
            End Get
            Set(ByVal value As UInt16)
                Array.Copy(BitConverter.GetBytes(value), 0, Me.Data, eAdrRS485.R_Addr, 2)
            End Set
        End Property

        <Category("RS485")> _
        Public Property ModbusMode() As eModbusMode
            Get
                ' Byte at 690.
                Return CType(Me.Data(eAdrRS485.R_ModBusMode), eModbusMode)
            End Get
            Set(ByVal value As eModbusMode)
                Me.Data(eAdrRS485.R_ModBusMode) = value
            End Set
        End Property
#End Region
#Region "Switches"
        <Category("Switches")> _
            Public Property SwitchLockState() As Boolean

            Get
                ' Any nonzero byte counts as locked. The setter writes only 1 or 0.
                Return Data(eAdrSwitches.S_Lock) > 0
            End Get
            Set(ByVal Value As Boolean)
                ' IIf returns an Object holding 1 or 0, which is converted to the byte.
                Data(eAdrSwitches.S_Lock) = IIf(Value, 1, 0)
            End Set
        End Property

#End Region
#Region "Flow"
        <Category("Flow")> _
        Public Property FlowFilter() As UInt16

            Get
                ' UInt16 at 738.
                Return BitConverter.ToUInt16(Data, eAdrFlow.F_Filter)
            End Get
            Set(ByVal value As UInt16)
                ' Two bytes for the UInt16, so bytes.Length limits the copy to 738 and 739.
                Dim bytes() As Byte = BitConverter.GetBytes(value)
                Array.Copy(bytes, 0, Me.Data, eAdrFlow.F_Filter, bytes.Length())
            End Set
        End Property
        <Category("Flow")> _
        Public Property FlowStandard() As eFlowStandard
            Get
                ' Byte at 740.
                Return CType(Me.Data(eAdrFlow.F_Standard), eFlowStandard)
            End Get
            Set(ByVal value As eFlowStandard)
                Me.Data(eAdrFlow.F_Standard) = value
            End Set
        End Property
        <Category("Flow")> _
            Public Property FlowProcPType() As eProcPType
            Get
                ' Byte at 742.
                Return CType(Me.Data(eAdrFlow.F_ProcPType), eProcPType)
            End Get
            Set(ByVal value As eProcPType)
                Me.Data(eAdrFlow.F_ProcPType) = value
            End Set
        End Property
        <Category("Flow")> _
           Public Property FlowProcPSel() As eProcPSel
            Get
                ' Byte at 744.
                Return CType(Me.Data(eAdrFlow.F_ProcPSel), eProcPSel)
            End Get
            Set(ByVal value As eProcPSel)
                Me.Data(eAdrFlow.F_ProcPSel) = value
            End Set
        End Property
        <Category("Flow")> _
        Public Property FlowUserProcP() As Single

            Get
                ' Single at 746 to 749.
                Return BitConverter.ToSingle(Data, eAdrFlow.F_UserProcP)
            End Get
            Set(ByVal value As Single)
                Dim bytes() As Byte = BitConverter.GetBytes(value)
                Array.Copy(bytes, 0, Me.Data, eAdrFlow.F_UserProcP, bytes.Length())
            End Set
        End Property
        <Category("Flow")> _
         Public Property FlowUserProcT() As Single
            Get
                ' Single at 750 to 753.
                Return BitConverter.ToSingle(Data, eAdrFlow.F_UserProcT)
            End Get
            Set(ByVal value As Single)
                Dim bytes() As Byte = BitConverter.GetBytes(value)
                Array.Copy(bytes, 0, Me.Data, eAdrFlow.F_UserProcT, bytes.Length())
            End Set
        End Property
        <Category("Flow")> _
        Public Property FlowGas() As eFlowGas
            Get
                ' Byte at 754.
                Return CType(Me.Data(eAdrFlow.F_Gas), eFlowGas)
            End Get
            Set(ByVal value As eFlowGas)
                Me.Data(eAdrFlow.F_Gas) = value
            End Set
        End Property
        <Category("Flow")> _
        Public Property FlowDiamType() As eFlowDiamType
            Get
                ' Byte at 756.
                Return CType(Me.Data(eAdrFlow.F_DiamType), eFlowDiamType)
            End Get
            Set(ByVal value As eFlowDiamType)
                Me.Data(eAdrFlow.F_DiamType) = value
            End Set
        End Property
        <Category("Flow")> _
        Public Property FlowDiam() As Single

            Get
                ' Single at 758 to 761.
                Return BitConverter.ToSingle(Data, eAdrFlow.F_Diam)
            End Get
            Set(ByVal value As Single)
                Dim bytes() As Byte = BitConverter.GetBytes(value)
                Array.Copy(bytes, 0, Me.Data, eAdrFlow.F_Diam, bytes.Length())
            End Set
        End Property
        <Category("Flow")> _
            Public Property FlowPFactType() As eFlowProfileType
            Get
                ' Byte at 762.
                Return CType(Me.Data(eAdrFlow.F_PFactType), eFlowProfileType)
            End Get
            Set(ByVal value As eFlowProfileType)
                Me.Data(eAdrFlow.F_PFactType) = value
            End Set
        End Property
        <Category("Flow")> _
          Public Property FlowPFact() As Single

            Get
                ' Single at 764 to 767. The reserved area starts at 768.
                Return BitConverter.ToSingle(Data, eAdrFlow.F_PFact)
            End Get
            Set(ByVal value As Single)
                Dim bytes() As Byte = BitConverter.GetBytes(value)
                Array.Copy(bytes, 0, Me.Data, eAdrFlow.F_PFact, bytes.Length())
            End Set
        End Property
#End Region


#Region "Read/Write - Properties"
        ReadOnly Property ReadCommand() As String
            Get
                ' Gives "ERD 0;01024;1024;".
                Return String.Format("ERD 0;{0:00000};{1:000};", Address, Data.Length)
            End Get
        End Property
        ''' <summary>
        ''' Fills the 1024-byte image from offset 0. In the sample above, 546 exceeds 255 and makes
        ''' Byte.Parse throw, so parsing stops there. The first two bytes stay written, and the
        ''' error is reported.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            '123;54;546;654;465
            Try
                Dim Args() As String = DataString.Split(";")
                For i As Integer = 0 To Args.Length() - 2
                    Me.Data(i) = Byte.Parse(Args(i))
                Next

            Catch ex As Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub

        <Browsable(False)>
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' ceil(1024 / 32) = 32 chunks. The array gets one more slot for the closing "TST"
                ' entry.
                Dim nrSize As Integer = Math.Ceiling(Data.Length / 32)
                ' wr(nrSize) declares nrSize + 1 elements, indexes 0 to 32.
                Dim wr(nrSize) As String
                For i As Integer = 0 To nrSize - 1
                    wr(i) = "EWR"
                Next
                ' The final command after all 32 "EWR" entries. GetData puts its parameter text at
                ' the same index, 32.
                wr(nrSize) = "TST"
                Return wr
            End Get
        End Property
        Public Function GetData() As String() Implements IWriteProperty.GetData
            ' The same 33-element layout as WriteCommand: 32 chunk texts plus one closing entry.
            Dim nrSize As Integer = Math.Ceiling(Data.Length / 32)
            Dim result(nrSize) As String

            For i As Integer = 0 To nrSize - 1
                ' 1024 + 32*i, so 1024, 1056, and so on up to 2016.
                Dim resTemp As String = String.Format("0;{0:00000};", Address + i * 32)
                For ix As Integer = 0 To 31
                    Dim idx As Integer = i * 32 + ix
                    If idx < Data.Length Then
                        resTemp = String.Format("{0}{1:000};", resTemp, Data(idx))
                    Else
                        Exit For
                    End If
                Next
                result(i) = resTemp
            Next
            ' Parameter text for the closing "TST" entry. It carries no address or data from this
            ' block.
            result(nrSize) = "1;0;0;"
            Return result
        End Function
#End Region

        ''' <summary>
        ''' Systemdaten, Datum und Sernummer werden hier nicht gesetzt.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Defaultfarben setzen
            PixelColor = Color.White
            ' The default colors go through the setters, so they land in Data already packed:
            ' white as FFFF, red as F800 for both alarm levels, black as 0000. All other settings
            ' stay zero.
            PixelColorAlarm = Color.Red
            PixelColorPreAlarm = Color.Red
            BackgroundColor = Color.Black
            ' BL100 is 0, so byte 370 keeps the value the zeroed buffer already had.
            BacklightBrightness = eDisplayDim.BL100
        End Sub

#Region "Conversions"
        ''' <summary>
        ''' Unpacks a 16-bit 5-6-5 color into 8-bit channels: red from bits 11 to 15, green from
        ''' bits 5 to 10, blue from bits 0 to 4. FFFF gives 248, 252, 248, and F800 gives 248, 0, 0.
        ''' </summary>
        Private Function UShortToColor(ByVal Color As UInt16) As System.Drawing.Color

            Dim OutColor As New System.Drawing.Color
            ' (F800 And F800) >> 8 = F8 = 248. The low 3 bits of red and blue and the low 2 bits
            ' of green always come out as 0.
            Dim Red As UInt16 = (Color And redMask) >> 8  ''' rote Farbe maskieren mit 11111000 00000000b = F800h
            Dim Green As UInt16 = (Color And greenMask) >> 3   ''' grüne Farbe maskieren mit 00000111 11100000b = 07E0h
            Dim Blue As UInt16 = (Color And blueMask) << 3 ''' blaue Farbe maskieren mit 00000000 00011111b = 001Fh

            ' This FromArgb overload sets alpha to 255.
            OutColor = System.Drawing.Color.FromArgb(Red, Green, Blue)
            Return OutColor
        End Function

        ''' <summary>
        ''' Packs 8-bit channels into 5-6-5 by keeping their top bits. Alpha is dropped, so any
        ''' color is stored opaque.
        ''' </summary>
        Private Function ColorToBytes(ByVal Col As System.Drawing.Color) As Byte()

            Dim Color As UInt16
            Dim Red,
                Green,
                Blue As UInt16

            Red = Col.R
            Green = Col.G
            Blue = Col.B

            ' Red << 8 moves bits 3 to 7 into 11 to 15, Green << 3 moves bits 2 to 7 into 5 to 10,
            ' and Blue >> 3 moves bits 3 to 7 into 0 to 4. The masks cut the spill, so the parts
            ' never overlap and the sum acts like Or: 255, 255, 255 gives F800 + 07E0 + 001F =
            ' FFFF.
            Color = 0 + ((Red << 8) And redMask) + ((Green << 3) And greenMask) + ((Blue >> 3) And blueMask)

            ' Two bytes in platform order, matching the BitConverter.ToUInt16 reads in the color
            ' getters.
            Return BitConverter.GetBytes(Color)

        End Function
#End Region

#Region "Constants"
        ''' <summary>
        ''' The masks of the 5-6-5 layout, used in both conversion directions.
        ''' </summary>
        Private Shared ReadOnly redMask As UInt16 = &HF800 ''' rote Farbe maskieren mit 11111000 00000000b = F800h
        Private Shared ReadOnly greenMask As UInt16 = &H7E0 ''' grüne Farbe maskieren mit 00000111 11100000b = 07E0h
        Private Shared ReadOnly blueMask As UInt16 = &H1F ''' blaue Farbe maskieren mit 00000000 00011111b = 001Fh

#End Region

    End Class


#End Region

#Region "Device Test"

    ''' <summary>
    ''' Holds one test request for ITestCommand: the selected test number, a parameter text and the
    ''' result lines.
    ''' </summary>
    <System.ComponentModel.Description("Test")> _
    Public Class DeviceTest
        Implements ITestCommand

#Region "Enum"

        ''' <summary>
        ''' The numeric values are the test numbers that TestNumber carries. Test shows them by
        ''' name.
        ''' </summary>
        Public Enum eTest
            Reset = 1
            ReadValues = 31
            SetFloat = 32
            SetInt = 33
            AddLookupTableEntry = 34
            DeleteLookupTable = 35
            UserAdjust = 36
            FactoryAdjust = 37
            UserAdjustTemp = 38
        End Enum

#End Region

#Region "Properties"

        ''' <summary>
        ''' Backing field shared by TestNumber and Test. It is Friend, so code elsewhere in the
        ''' assembly can set it directly.
        ''' </summary>
        Friend m_TestNumber As eTest
        Private m_Parameter As String
        Private m_TestResult() As String
        ''' <summary>
        ''' Always 400, whichever test is selected.
        ''' </summary>
        <Browsable(False)> _
        Public ReadOnly Property TestDelay() As Integer Implements ITestCommand.TestDelay

            Get
                Return 400
            End Get

        End Property

        ''' <summary>
        ''' Integer view of the shared field for the interface, hidden from the grid in favour of
        ''' Test. Setting 36 makes Test read UserAdjust, and a number outside eTest is stored as
        ''' given.
        ''' </summary>
        <Browsable(False)> _
        Public Property TestNumber() As Integer Implements ITestCommand.TestNumber

            Get

                Return m_TestNumber

            End Get

            Set(ByVal value As Integer)

                m_TestNumber = value

            End Set

        End Property
        ''' <summary>
        ''' Typed view of the same field for the property grid. It is Overridable, so a derived
        ''' class may replace it.
        ''' </summary>
        Public Overridable Property Test() As eTest

            Get

                Return m_TestNumber

            End Get

            Set(ByVal value As eTest)

                m_TestNumber = value

            End Set

        End Property


        ''' <summary>
        ''' Free text passed along with the test and not parsed here.
        ''' </summary>
        Public Property Parameter() As String Implements ITestCommand.Parameter

            Get

                Return m_Parameter

            End Get

            Set(ByVal Value As String)

                m_Parameter = Value

            End Set

        End Property

        ''' <summary>
        ''' Reply lines of the test. The array is Nothing until something assigns it.
        ''' </summary>
        Public Property Result() As String() Implements ITestCommand.Result

            Get

                Return m_TestResult

            End Get

            Set(ByVal value As String())

                m_TestResult = value

            End Set

        End Property

#End Region

    End Class


#End Region

#End Region

End Class
