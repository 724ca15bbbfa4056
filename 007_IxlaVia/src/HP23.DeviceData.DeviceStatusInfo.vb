Imports System.ComponentModel


Partial Public Class HP23

    ''' <summary>
    ''' Fields of the semicolon-separated RDSX reply, read by position 0–20. Before any read
    ''' every field is "?", so numeric properties give 0 and Language and Password give "?".
    ''' </summary>
    <TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class DeviceStatusInfo
        Implements IReadProperty

        ''' <summary>
        ''' Reply fields as strings. Each property converts on every read, mostly with Val, which
        ''' returns 0 for text that does not start with a number, such as "?".
        ''' </summary>
        Private Data() As String


        Public ReadOnly Property ReadCommand() As String
            Get
                ' The whole reply goes to SetData, which splits it on ';'.
                Return "RDSX"
            End Get
        End Property

        ''' <summary>
        ''' Field 0 is seconds since 1/1/2000.
        ''' </summary>
        <Category("Device")> _
        Public ReadOnly Property DeviceTime() As Date
            Get
                ' Val gives a Double, so fractional seconds are kept; "86400" reads as one day
                ' after 1/1/2000.
                Return #1/1/2000#.AddSeconds(Val(Data(0)))
            End Get
        End Property
        <Category("Device")> _
        Public ReadOnly Property BatteryVoltage() As Integer
            Get
                ' CInt rounds the Val result and throws for values outside the Integer range.
                Return CInt(Val(Data(1)))
            End Get
        End Property
        <Category("Device")> _
        Public ReadOnly Property SupplyVoltage() As Integer
            Get
                Return CInt(Val(Data(2)))
            End Get
        End Property
        ''' <summary>
        ''' Field 3 is cast to eBattStatus without a range check.
        ''' </summary>
        <Category("Device")> _
        Public ReadOnly Property BatteryStatus() As eBattStatus
            Get
                Return CType(Val(Data(3)), eBattStatus)
            End Get
        End Property
        <Category("Device")> _
        Public ReadOnly Property SupplyStatus() As Boolean
            Get
                ' Only exactly 1 is True; 2, 0 or "?" give False.
                If Val(Data(4)) = 1 Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
        <Category("Device")> _
        Public ReadOnly Property ChargeStatus() As Boolean
            Get
                If Val(Data(5)) = 1 Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
        <Category("Device")> _
        Public ReadOnly Property Logging() As Boolean
            Get
                If Val(Data(6)) = 1 Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
        <Category("Device")> _
        Public ReadOnly Property LoggFileSize() As Integer
            Get
                Return CInt(Val(Data(7)))
            End Get
        End Property
        ''' <summary>
        ''' Entry counts per batch; DeviceBatchFile reads 8 bytes per entry.
        ''' </summary>
        <Category("Batch")> _
        Public ReadOnly Property BatchSize1() As Integer
            Get
                Return CInt(Val(Data(8)))
            End Get
        End Property
        <Category("Batch")> _
        Public ReadOnly Property BatchSize2() As Integer
            Get
                Return CInt(Val(Data(9)))
            End Get
        End Property
        <Category("Batch")> _
        Public ReadOnly Property BatchSize3() As Integer
            Get
                Return CInt(Val(Data(10)))
            End Get
        End Property
        <Category("Batch")> _
        Public ReadOnly Property BatchSize4() As Integer
            Get
                Return CInt(Val(Data(11)))
            End Get
        End Property
        <Category("Batch")> _
        Public ReadOnly Property BatchSize5() As Integer
            Get
                Return CInt(Val(Data(12)))
            End Get
        End Property
        <Category("Batch")> _
        Public ReadOnly Property BatchSize6() As Integer
            Get
                Return CInt(Val(Data(13)))
            End Get
        End Property
        <Category("Batch")> _
        Public ReadOnly Property BatchSize7() As Integer
            Get
                Return CInt(Val(Data(14)))
            End Get
        End Property
        <Category("Batch")> _
        Public ReadOnly Property BatchSize8() As Integer
            Get
                Return CInt(Val(Data(15)))
            End Get
        End Property
        <Category("Device")> _
        Public ReadOnly Property PowerupTime() As Byte
            Get
                ' CByte rounds and throws for values outside 0–255.
                Return CByte(Val(Data(16)))
            End Get
        End Property
        <Category("Device")> _
        Public ReadOnly Property Display() As Boolean
            Get
                If Val(Data(17)) = 1 Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
        <Category("Device")> _
        Public ReadOnly Property Language() As String
            Get
                ' Returned as the raw field text, without going through Val.
                Return Data(18)
            End Get
        End Property
        <Category("Device")> _
        Public ReadOnly Property WriteProtect() As Boolean
            Get
                If Val(Data(19)) = 1 Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
        <Category("Device")> _
        Public ReadOnly Property Password() As String
            Get
                Return Data(20)
            End Get
        End Property

        ''' <summary>
        ''' A reply with fewer than 21 fields is extended to 21 entries, with Nothing in the
        ''' added ones. A leading "X" on the first field is removed.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            ' Split keeps empty fields, so ";;" yields "" and Val reads it as 0. Fields past index
            ' 20 are kept, but no property reads them.
            Data = DataString.Split(CChar(";"))
            If Data.Length < 21 Then
                ReDim Preserve Data(20)
            End If

            ' The Length check comes first, so an empty first field is never indexed.
            If Data(0).Length > 0 AndAlso Data(0)(0) = "X"c Then
                Data(0) = Data(0).Remove(0, 1)
            End If
        End Sub


        Public Sub New()

            ' 21 slots, one for each field 0–20.
            ReDim Data(20)
            For Index As Integer = 0 To Data.Length - 1
                Data(Index) = "?"
            Next
        End Sub

        ''' <summary>
        ''' Values 0–3 of field 3, in this order.
        ''' </summary>
        Public Enum eBattStatus
            BATTERY_MISSING
            BATTERY_EMPTY
            BATTERY_LOW
            BATTERY_OK
        End Enum

        ''' <summary>
        ''' Index 0–7; any other index gives 0.
        ''' </summary>
        Public Function GetBatchSize(ByVal Index As Integer) As Integer
            If Index = 0 Then GetBatchSize = BatchSize1
            If Index = 1 Then GetBatchSize = BatchSize2
            If Index = 2 Then GetBatchSize = BatchSize3
            If Index = 3 Then GetBatchSize = BatchSize4
            If Index = 4 Then GetBatchSize = BatchSize5
            If Index = 5 Then GetBatchSize = BatchSize6
            If Index = 6 Then GetBatchSize = BatchSize7
            If Index = 7 Then GetBatchSize = BatchSize8

        End Function

    End Class

End Class
