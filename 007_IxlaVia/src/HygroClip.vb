' Drives a HygroClip device through DeviceBase: it owns a set of data objects (properties, status,
' sensor data, DAC calibration and others) that callers hand to the base class's Read and Write,
' and it adds operations specific to this device. Nested classes turn their state into ASCII
' telegrams: "ERD 0;address;length;" read commands, "EWR" write commands paired one-to-one with
' address-prefixed data strings, and a SetData parser for semicolon-separated byte replies.
' Acquired humidity points are held in three parallel 100-entry arrays (raw, nominal,
' temperature), which AquiredPoints packs into 25-byte blocks; deleting a point rewrites the whole
' set and only then updates SensorData. Humidity adjustment is either one blocking write or, above
' 15 points, a write followed by polling StatusInfo every two seconds for a count-dependent time,
' which AbortAdjustProcess can cut short.
Imports System.Threading
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports IxlaVia.Communication
Imports IxlaVia.DeviceBase
Imports IxlaVia.AsciiProtocol

Partial Public Class HygroClip
    Inherits DeviceBase

    ''' <summary>
    ''' Set by AbortAdjustProcess and reset to False at the start of every AdjustHumiWithDynDelay
    ''' call. The polling loop checks it once per pass, so a request from another caller takes
    ''' effect within about one two-second sleep plus one status read.
    ''' </summary>
    Private AbortAdjustRequest As Boolean

    ''' <summary>
    ''' True only while AdjustHumiWithDynDelay runs. It is cleared on the normal path and on the
    ''' exception path, so it does not stay set after a failed adjustment.
    ''' </summary>
    Public ReadOnly Property AdjustProcessRunning() As Boolean
        Get
            Return Me.m_AdjustProcessRunning
        End Get
    End Property

    ''' <summary>
    ''' The data-object properties below are hidden from the property grid and from XML
    ''' serialization. They are the objects callers pass to Read and Write. StatusInfo is polled by
    ''' AdjustHumiWithDynDelay and SensorData is rewritten by DeleteAquiredHumiPoint, so setting
    ''' either one to Nothing breaks those methods.
    ''' </summary>
    <Browsable(False), XmlIgnore()> _
    Public Property Properties() As DeviceProperties
        Get
            Return m_Properties
        End Get
        Set(ByVal Value As DeviceProperties)
            m_Properties = Value
        End Set
    End Property
    <Browsable(False), XmlIgnore()> _
    Public Property MFG() As DeviceMFG
        Get
            Return m_MFG
        End Get
        Set(ByVal Value As DeviceMFG)
            m_MFG = Value
        End Set
    End Property
    <Browsable(False), XmlIgnore()> _
    Public Property StatusInfo() As DeviceStatusInfo
        Get
            Return m_StatusInfo
        End Get
        Set(ByVal Value As DeviceStatusInfo)
            m_StatusInfo = Value
        End Set
    End Property
    <Browsable(False), XmlIgnore()> _
    Public Property LoggSettings() As DeviceLogSettings
        Get
            Return m_LoggSettings
        End Get
        Set(ByVal Value As DeviceLogSettings)
            m_LoggSettings = Value
        End Set
    End Property
    <Browsable(False), XmlIgnore()> _
    Public Property LoggFile() As DeviceLogFile
        Get
            Return m_Loggfile
        End Get
        Set(ByVal Value As DeviceLogFile)
            m_Loggfile = Value
        End Set
    End Property
    <Browsable(False), XmlIgnore()> _
    Public Property SensorData() As DeviceSensorData
        Get
            Return m_SensorData
        End Get
        Set(ByVal Value As DeviceSensorData)
            m_SensorData = Value
        End Set
    End Property
    <Browsable(False), XmlIgnore()> _
    Public Property AnalogAdjust() As DACAdjustData
        Get
            Return m_AnalogAdjust
        End Get
        Set(ByVal Value As DACAdjustData)
            m_AnalogAdjust = Value
        End Set
    End Property
    <Browsable(False), XmlIgnore()> _
    Public Property Test() As DeviceTest
        Get
            Return m_Test
        End Get
        Set(ByVal Value As DeviceTest)
            m_Test = Value
        End Set
    End Property
    <Browsable(False), XmlIgnore()> _
    Public Property ASICCommand() As AsicCmd
        Get
            Return m_AsicCommand
        End Get
        Set(ByVal Value As AsicCmd)
            m_AsicCommand = Value
        End Set
    End Property
    <Browsable(False), XmlIgnore()> _
    Public Property FDAInfo() As DeviceFDAInfo
        Get
            Return m_FDAInfo
        End Get
        Set(ByVal value As DeviceFDAInfo)
            m_FDAInfo = value
        End Set
    End Property
    <Browsable(False), XmlIgnore()> _
    Public Property SensorQuality() As DeviceSensorQuality
        Get
            Return m_SensorQuality
        End Get
        Set(ByVal value As DeviceSensorQuality)
            m_SensorQuality = value
        End Set
    End Property
    <Browsable(False), XmlIgnore()> _
    Public Property Language() As LanguageData
        Get
            Return m_Language
        End Get
        Set(ByVal Value As LanguageData)
            m_Language = Value
        End Set
    End Property

    ''' <summary>
    ''' Passes a blank device ID and 1 to the base constructor. InitProperties then creates every
    ''' data object, so none of the properties above starts as Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New(" "c, 1)
        InitProperties()
    End Sub

#Region "Public Functions"
    ''' <summary>
    ''' Handles a free-form command: ReadCommand sends "CMD " plus Parameter, and SetData stores the
    ''' numeric reply as raw bytes in Result.
    ''' </summary>
    <TypeConverter(GetType(ExpandableObjectConverter)), Description("AsicCmd")> _
    Public Class AsicCmd
        Implements IReadProperty
        Public Sub New()
        End Sub

        Private m_Parameter As String
        Private m_Result As Byte()

        Public Property Parameter() As String
            Get
                Return Me.m_Parameter
            End Get
            Set(ByVal Value As String)
                Me.m_Parameter = Value
            End Set
        End Property

        Public Property Result() As Byte()
            Get
                Return Me.m_Result
            End Get
            Set(ByVal Value As Byte())
                Me.m_Result = Value
            End Set
        End Property

        Public ReadOnly Property ReadCommand() As String
            Get
                ' Parameter is appended as it stands. No separator or terminator is added, so the
                ' caller must supply the complete argument text.
                Return "CMD " & Me.Parameter
            End Get
        End Property


        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                ' Replies end with a trailing ';', so the last split item is empty and is skipped
                ' by the Length - 2 bound. For example, "12;7;" splits into {"12","7",""} and
                ' gives Result = {12,7}. An empty reply gives an empty array.
                Dim strData As String() = DataString.Split(New Char() {";"c})
                ReDim Result(strData.Length - 2)
                For i As Integer = 0 To strData.Length - 2
                    ' Text that is not a number, or a value above 255, throws here and is passed
                    ' to ExceptionHandling. Result then keeps the bytes converted so far and zeros
                    ' after them.
                    Result(i) = CByte(strData(i))
                Next
            Catch ex As Exception
                ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Removes one acquired point and writes the shortened list back to the device. It returns True
    ''' only when that write reports SUCCESS. A failed write or an exception leaves the function's
    ''' default False, and in that case SensorData's count is not reduced.
    ''' </summary>
    Public Function DeleteAquiredHumiPoint(ByVal Index As Integer) As Boolean
        Try
            ' Copies SensorData's arrays and count into an AquiredPoints object, whose default
            ' WriteMode is All. The write below therefore sends the count and all three value
            ' blocks.
            Dim points As New AquiredPoints()
            points.RawValues = SensorData.RawValues
            points.AdjValues = SensorData.NominalValues
            points.TempValues = SensorData.TemperatureValues
            points.Count = SensorData.AquireCount
            points.DeletePoint(Index)
            ' SensorData is updated only after the device accepts the write, which keeps the
            ' displayed count in step with the device.
            If Write(points, -1) = eCODE.SUCCESS Then
                SensorData.TemperatureValues = points.TempValues
                SensorData.NominalValues = points.AdjValues
                SensorData.RawValues = points.RawValues
                SensorData.AquireCount = CByte(points.Count)
                DeleteAquiredHumiPoint = True
            End If
        Catch ex As Exception
            ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Returns eCODE.SUCCESS, DATA_ERROR, TIMEOUT_ERROR, EXCEPTION_ERROR, or, for 15 points or
    ''' fewer, whatever the single Write returns. The long path does not return until polling ends,
    ''' so it blocks the caller for up to the full computed delay.
    ''' </summary>
    Public Function AdjustHumiWithDynDelay(ByVal aquiredCount As Integer) As eCODE
        Try
            AbortAdjustRequest = False
            m_AdjustProcessRunning = True
            ' This stays the result if the polling loop runs out, or if an abort request ends it
            ' before any status read succeeds.
            AdjustHumiWithDynDelay = eCODE.TIMEOUT_ERROR
            If aquiredCount <= 15 Then
                ' With 15 points or fewer, one Write of the Adjust object is the whole operation,
                ' and its status is returned as it comes back.
                AdjustHumiWithDynDelay = Write(Me.Adjust, -1)
            Else
                Me.OnReadDataProgress(0)
                ' The long path ignores this write's status. Success is judged only from the
                ' status reads that follow.
                Write(Me.Adjust, 1000)
                ' The delay is spread over two-second passes. For example, 40 points give
                ' GetAdjustDelay = CInt(9 × 2.368… + 15) = 36, so factor = 18 passes of about 2 s
                ' each. Because CInt rounds halves to even, a delay of 17 gives 8 passes, not 9.
                Dim factor As Integer = CInt(Me.GetAdjustDelay(aquiredCount) / 2.0)
                For i As Integer = 0 To factor - 1
                    If Me.AbortAdjustRequest Then
                        Exit For
                    End If
                    ' Progress runs from 0 up to just under 100 across the passes and is set to
                    ' exactly 100 after the loop.
                    Me.OnReadDataProgress(CInt(100 * i / factor))
                    ' The first status read that succeeds ends the loop. A non-zero Aquired count
                    ' in StatusInfo turns that success into DATA_ERROR.
                    If Read(Me.StatusInfo) = eCODE.SUCCESS Then
                        AdjustHumiWithDynDelay = eCODE.SUCCESS
                        If Me.StatusInfo.Aquired > 0 Then
                            AdjustHumiWithDynDelay = eCODE.DATA_ERROR
                        End If
                        Exit For
                    End If
                    ' The sleep happens only after a status read fails, so a device that answers
                    ' early finishes without waiting.
                    Thread.Sleep(2000)
                Next
                Me.OnReadDataProgress(100)
            End If
            m_AdjustProcessRunning = False
        Catch exception As Exception
            m_AdjustProcessRunning = False
            ExceptionHandling(exception.Message, exception.StackTrace)
            AdjustHumiWithDynDelay = eCODE.EXCEPTION_ERROR
        End Try
    End Function
    ''' <summary>
    ''' Maps the point count to a piecewise-linear delay that the caller consumes in two-second
    ''' passes. The segments are: 8 up to 15 points; rising to 15 at 30 points; rising to 60 at 50
    ''' points (19 × 2.368… + 15 = 60); then about 6.12 more per point, for example 100 points give
    ''' CInt(49 × 6.122… + 60) = 360.
    ''' </summary>
    Private Function GetAdjustDelay(ByVal aquiredCount As Integer) As Integer
        If aquiredCount <= 15 Then
            Return 8
        Else
            If aquiredCount <= 30 Then
                Return CInt((CDbl((aquiredCount - 15)) * 0.4666666666666667 + 8.0))
            End If
            If aquiredCount <= 50 Then
                Return CInt((CDbl((aquiredCount - 31)) * 2.3684210526315788 + 15.0))
            End If
            Return CInt((CDbl((aquiredCount - 51)) * 6.122448979591836 + 60.0))
        End If
    End Function
    ''' <summary>
    ''' Only raises the flag. It has no effect on the 15-points-or-fewer path, which is a single
    ''' blocking write, and it does not interrupt a read that is already in progress.
    ''' </summary>
    Public Sub AbortAdjustProcess()
        Me.AbortAdjustRequest = True
    End Sub
    ''' <summary>
    ''' Opens its own port connection instead of going through Read. It sends a one-byte read of
    ''' address 219 and reports True only when the reply data begins with "170". A busy port, a
    ''' failed or missing reply, or an exception all give False.
    ''' </summary>
    Public Function IsWriteProtectionActive() As Boolean
        Dim response As Response
        Dim hCCAdd As String
        Dim iTimeOut As Integer
        ' Starting at -1 keeps the Finally block from closing anything if Open throws.
        Dim iHandle As Integer = -1
        Dim tel As String = ""
        hCCAdd = ""
        iTimeOut = 400
        Try
            iHandle = Open(Me.PortType, Me.PortAddress, 1000)
            ' A handle of 0 or below means the port could not be opened. The status is recorded,
            ' and execution falls through to the final Return False.
            If iHandle <= 0 Then
                response.Status = eCODE.PORT_BUSY
            Else
                Config(iHandle, Me.DeviceBaudrate)
                ' Uses the same "ERD 0;address;length;" layout as the ReadCommand properties:
                ' address 219, length 1.
                tel = "ERD 0;219;001;"
                If Me.CommViaHCC Then
                    Me.MakeHCC(tel, hCCAdd, iTimeOut)
                End If
                ' The HCC extension of 400 is added only when the timeout is still positive after
                ' MakeHCC. The HygroLog extension of 500 is added unconditionally.
                If (Me.CommViaHCC And (iTimeOut > 0)) Then
                    iTimeOut = (iTimeOut + 400)
                End If
                If Me.CommViaHygroLog Then
                    iTimeOut = (iTimeOut + 500)
                End If
                If Me.CommViaHygroLog Then
                    Me.WriteBinaryMessage(iHandle, tel, hCCAdd, 500)
                Else
                    Me.Protocol.WriteMessage(iHandle, tel, hCCAdd)
                End If
                ' When the timeout is not positive, no reply is read, and the result depends only
                ' on the response's current Status.
                If iTimeOut > 0 Then
                    response = Me.Protocol.ReadMessage(iHandle, iTimeOut)
                    ' On a slave connection, the first message can be an echo of the command,
                    ' recognised by its three-letter command name. In that case a second read
                    ' fetches the actual reply.
                    If Me.Slave AndAlso (response.Status = eCODE.SUCCESS And response.Command = tel.Substring(0, 3)) Then
                        response = Me.Protocol.ReadMessage(iHandle, iTimeOut)
                    End If
                End If
                If response.Status = eCODE.SUCCESS Then
                    Return response.Data.StartsWith("170")
                End If
                Return False
            End If
        Catch exception As Exception
            ExceptionHandling(exception.Message, exception.StackTrace)
        Finally
            ' Runs on every path, including the early returns, so the port is released whenever a
            ' valid handle was obtained.
            If iHandle > 0 Then
                Close(iHandle)
            End If
        End Try
        Return False
    End Function


#End Region


#Region "HoygroClipAquiredPoints"
    ''' <summary>
    ''' Moves the acquired points between the device and three parallel 100-entry arrays. Raw values
    ''' are at address 678, nominal values at 878 and temperatures at 1078, and the count is at
    ''' 1282. Count must be set before reading, because both ReadCommand and SetData depend on it.
    ''' </summary>
    <System.ComponentModel.Description("AquiredPoints")> _
    Public Class AquiredPoints
        Implements IWriteProperty, IReadProperty
        Private m_RawValues As Short()
        Private m_AdjValues As UShort()
        Private m_TempValues As Short()
        Private m_Count As Integer
        ''' <summary>
        ''' Both modes default to their first member, RawValues and All, unless a caller changes
        ''' them.
        ''' </summary>
        Private m_ReadMode As eReadMode
        Private m_WriteMode As eWriteMode

        Enum eReadMode
            RawValues
            AdjValues
            TempValues
        End Enum
        Enum eWriteMode
            All
            CountOnly
        End Enum


        Public Sub New()
        End Sub
        Public Property RawValues() As Short()
            Get
                Return m_RawValues
            End Get
            Set(ByVal Value As Short())
                m_RawValues = Value
            End Set
        End Property

        Public Property AdjValues() As UShort()
            Get
                Return m_AdjValues
            End Get
            Set(ByVal Value As UShort())
                m_AdjValues = Value
            End Set
        End Property

        Public Property TempValues() As Short()
            Get
                Return m_TempValues
            End Get
            Set(ByVal Value As Short())
                m_TempValues = Value
            End Set
        End Property

        Public Property Count() As Integer
            Get
                Return m_Count
            End Get
            Set(ByVal Value As Integer)
                m_Count = Value
            End Set
        End Property

        Public Property ReadMode() As eReadMode
            Get
                Return m_ReadMode
            End Get
            Set(ByVal Value As eReadMode)
                m_ReadMode = Value
            End Set
        End Property

        Public Property WriteMode() As eWriteMode
            Get
                Return m_WriteMode
            End Get
            Set(ByVal Value As eWriteMode)
                m_WriteMode = Value
            End Set
        End Property

        ''' <summary>
        ''' Shifts the later entries down by one in all three arrays and then reduces Count. For
        ''' example, with Count = 5 and Index = 1, entries 2–4 move to 1–3 and Count becomes 4; the
        ''' old last entry stays in slot 4. With Index at or beyond Count - 1 nothing moves, but
        ''' Count is still reduced.
        ''' </summary>
        Public Sub DeletePoint(ByVal Index As Integer)
            For i As Integer = Index To m_Count - 2
                m_TempValues(i) = m_TempValues(i + 1)
                m_AdjValues(i) = m_AdjValues(i + 1)
                m_RawValues(i) = m_RawValues(i + 1)
            Next
            m_Count -= 1
        End Sub
        ''' <summary>
        ''' Returns the data strings that pair index by index with WriteCommand's "EWR" entries.
        ''' CountOnly sends only the count. All sends the count first, followed by the value blocks.
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData

            If Me.WriteMode = eWriteMode.CountOnly Then
                Return New String() {"0;1282;" & Format(m_Count, "0") & ";"}
            Else

                ' Packs 100 values from each array into one 600-byte buffer: raw values at 0–199,
                ' nominal at 200–399 and temperature at 400–599, two bytes each in BitConverter
                ' order. All three arrays must therefore hold at least 100 entries, even when
                ' Count is smaller.
                Dim STR(24) As String
                Dim ByteDat(599) As Byte
                STR(0) = "0;1282;" & Format(m_Count, "0") & ";"
                For i As Integer = 0 To 99
                    Dim b() As Byte
                    b = BitConverter.GetBytes(m_RawValues(i))
                    ByteDat(i * 2) = b(0)
                    ByteDat(i * 2 + 1) = b(1)
                    b = BitConverter.GetBytes(m_AdjValues(i))
                    ByteDat(200 + i * 2) = b(0)
                    ByteDat(200 + i * 2 + 1) = b(1)
                    b = BitConverter.GetBytes(m_TempValues(i))
                    ByteDat(400 + i * 2) = b(0)
                    ByteDat(400 + i * 2 + 1) = b(1)
                Next

                ' Each pass emits three strings, one per array, each holding 25 consecutive bytes
                ' at matching offsets from 678, 878 and 1078. A 2-byte value can be split across
                ' two passes; this works because the device addresses are contiguous.
                Dim aadr As Integer = 678
                Dim count As Integer = 1
                Dim pos As Single
                Do
                    STR(count) = "0;" & Format(aadr, "0000") & ";"
                    STR(count + 1) = "0;" & Format(aadr + 200, "0000") & ";"
                    STR(count + 2) = "0;" & Format(aadr + 400, "0000") & ";"
                    For j As Integer = 0 To 24
                        STR(count) = STR(count) & Format(ByteDat(aadr - 678 + j), "000") & ";"
                        STR(count + 1) = STR(count + 1) & Format(ByteDat(aadr - 678 + j + 200), "000") & ";"
                        STR(count + 2) = STR(count + 2) & Format(ByteDat(aadr - 678 + j + 400), "000") & ";"
                    Next
                    aadr = aadr + 25
                    count = count + 3
                    pos = CSng(pos + 12.5)
                Loop While pos < m_Count
                ' Trims the array to the strings actually produced, so its length matches
                ' WriteCommand's entry count.
                ReDim Preserve STR(count - 1)
                Return STR
            End If

        End Function

        ''' <summary>
        ''' Repeats GetData's pass arithmetic so that it returns exactly one "EWR" per data string.
        ''' For example, Count = 30 gives 10 entries. Changing the chunking in one member without
        ''' the other would misalign the command and data pairs.
        ''' </summary>
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                If Me.WriteMode = eWriteMode.CountOnly Then
                    Return New String() {"EWR"}
                Else
                    Dim STR(24) As String
                    Dim count As Integer = 1
                    Dim pos As Single
                    Do
                        count = (count + 3)
                        pos = CSng(pos + 12.5)
                    Loop While pos < m_Count
                    ReDim Preserve STR((count - 1))
                    For j As Integer = 0 To count - 1
                        STR(j) = "EWR"
                    Next
                    Return STR
                End If
            End Get
        End Property


        ''' <summary>
        ''' Requests Count × 2 bytes starting at the selected array's base address. For example,
        ''' Count = 12 in AdjValues mode gives "ERD 0;878;024;".
        ''' </summary>
        Public ReadOnly Property ReadCommand() As String
            Get
                If ReadMode = eReadMode.RawValues Then Return "ERD 0;678;" & Format(Me.m_Count * 2, "000") & ";"
                If ReadMode = eReadMode.AdjValues Then Return "ERD 0;878;" & Format(Me.m_Count * 2, "000") & ";"
                If ReadMode = eReadMode.TempValues Then Return "ERD 0;1078;" & Format(Me.m_Count * 2, "000") & ";"
            End Get
        End Property

        ''' <summary>
        ''' Decodes a reply to ReadCommand into the array chosen by ReadMode. Only that array is
        ''' replaced, so loading all three needs three reads, with ReadMode changed between them.
        ''' Conversion errors are not caught here and reach the caller.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Dim OnlyData((2 * 100) - 1) As Byte
            Dim pObjs As String() = DataString.Split(New Char() {";"c})

            ' Skips the empty item after the trailing ';' and stops at 200 bytes. Bytes missing
            ' from a short reply stay zero and decode as zero values.
            For i As Integer = 0 To System.Math.Min((pObjs.Length - 2), (2 * 100) - 1)
                OnlyData(i) = CByte(pObjs(i))
            Next
            ' The chosen array is recreated with 100 slots, and only the first Count entries are
            ' filled. This keeps it the size GetData expects for a later write.
            If ReadMode = eReadMode.RawValues Then
                ReDim m_RawValues(99)
                For i As Integer = 0 To m_Count - 1
                    m_RawValues(i) = BitConverter.ToInt16(OnlyData, i * 2)
                Next
            ElseIf ReadMode = eReadMode.AdjValues Then
                ReDim m_AdjValues(99)
                For i As Integer = 0 To m_Count - 1
                    m_AdjValues(i) = BitConverter.ToUInt16(OnlyData, i * 2)
                Next
            ElseIf ReadMode = eReadMode.TempValues Then
                ReDim m_TempValues(99)
                For i As Integer = 0 To m_Count - 1
                    m_TempValues(i) = BitConverter.ToInt16(OnlyData, i * 2)
                Next
            End If

        End Sub
    End Class

#End Region


#Region "DACData"
    <Serializable(), TypeConverter(GetType(ExpandableObjectConverter)), System.ComponentModel.Description("DAC")> Partial Public Class DACAdjustData
        Implements IReadProperty
        Implements IWriteProperty

        ''' <summary>
        ''' The calibration block is 48 bytes at address 1648, which ReadCommand and SetData use as
        ''' a single unit.
        ''' </summary>
        Private Const ADDRESS As Integer = 1648
        Private Const LENGTH As Integer = 48
        Private m_DACNummer As Integer
        Private m_Endstufe As eEndstufe
        Private m_MesswertUnten As Single
        Private m_MesswertOben As Single

        ''' <summary>
        ''' Each calibration value is a 16-bit word in Data, in BitConverter byte order. Output 1
        ''' uses bytes 0–23 and output 2 uses bytes 24–47, in the same order within each: 1 V, 2 V,
        ''' 5 V, 10 V, 20 mA and 4–20 mA, each stored as Low followed by High. For example,
        ''' Out2_5V_High sits at 24 + 10 = 34.
        ''' </summary>
        <Category("DAC")> _
        Public Property Out1_1V_Low() As UShort
            Get
                Return BitConverter.ToUInt16(Data, 0)
            End Get
            Set(ByVal value As UShort)
                Dim db() As Byte = BitConverter.GetBytes(value)
                Data(0) = db(0)
                Data(1) = db(1)
            End Set
        End Property
        <Category("DAC")> _
        Public Property Out1_1V_High() As UShort
            Get
                Return BitConverter.ToUInt16(Data, 2)
            End Get
            Set(ByVal value As UShort)
                Dim db() As Byte = BitConverter.GetBytes(value)
                Data(2) = db(0)
                Data(3) = db(1)
            End Set
        End Property
        <Category("DAC")> _
        Public Property Out2_1V_Low() As UShort
            Get
                Return BitConverter.ToUInt16(Data, 24)
            End Get
            Set(ByVal value As UShort)
                Dim db() As Byte = BitConverter.GetBytes(value)
                Data(24) = db(0)
                Data(25) = db(1)
            End Set
        End Property
        <Category("DAC")> _
        Public Property Out2_1V_High() As UShort
            Get
                Return BitConverter.ToUInt16(Data, 26)
            End Get
            Set(ByVal value As UShort)
                Dim db() As Byte = BitConverter.GetBytes(value)
                Data(26) = db(0)
                Data(27) = db(1)
            End Set
        End Property
        <Category("DAC")> _
        Public Property Out1_2V_Low() As UShort
            Get
                Return BitConverter.ToUInt16(Data, 4)
            End Get
            Set(ByVal value As UShort)
                Dim db() As Byte = BitConverter.GetBytes(value)
                Data(4) = db(0)
                Data(5) = db(1)
            End Set
        End Property
        <Category("DAC")> _
        Public Property Out1_2V_High() As UShort
            Get
                Return BitConverter.ToUInt16(Data, 6)
            End Get
            Set(ByVal value As UShort)
                Dim db() As Byte = BitConverter.GetBytes(value)
                Data(6) = db(0)
                Data(7) = db(1)
            End Set
        End Property
        <Category("DAC")> _
        Public Property Out2_2V_Low() As UShort
            Get
                Return BitConverter.ToUInt16(Data, 28)
            End Get
            Set(ByVal value As UShort)
                Dim db() As Byte = BitConverter.GetBytes(value)
                Data(28) = db(0)
                Data(29) = db(1)
            End Set
        End Property
        <Category("DAC")> _
        Public Property Out2_2V_High() As UShort
            Get
                Return BitConverter.ToUInt16(Data, 30)
            End Get
            Set(ByVal value As UShort)
                Dim db() As Byte = BitConverter.GetBytes(value)
                Data(30) = db(0)
                Data(31) = db(1)
            End Set
        End Property
        <Category("DAC")> _
        Public Property Out1_5V_Low() As UShort
            Get
                Return BitConverter.ToUInt16(Data, 8)
            End Get
            Set(ByVal value As UShort)
                Dim db() As Byte = BitConverter.GetBytes(value)
                Data(8) = db(0)
                Data(9) = db(1)
            End Set
        End Property
        <Category("DAC")> _
        Public Property Out1_5V_High() As UShort
            Get
                Return BitConverter.ToUInt16(Data, 10)
            End Get
            Set(ByVal value As UShort)
                Dim db() As Byte = BitConverter.GetBytes(value)
                Data(10) = db(0)
                Data(11) = db(1)
            End Set
        End Property
        <Category("DAC")> _
        Public Property Out2_5V_Low() As UShort
            Get
                Return BitConverter.ToUInt16(Data, 32)
            End Get
            Set(ByVal value As UShort)
                Dim db() As Byte = BitConverter.GetBytes(value)
                Data(32) = db(0)
                Data(33) = db(1)
            End Set
        End Property
        <Category("DAC")> _
        Public Property Out2_5V_High() As UShort
            Get
                Return BitConverter.ToUInt16(Data, 34)
            End Get
            Set(ByVal value As UShort)
                Dim db() As Byte = BitConverter.GetBytes(value)
                Data(34) = db(0)
                Data(35) = db(1)
            End Set
        End Property
        <Category("DAC")> _
        Public Property Out1_10V_Low() As UShort
            Get
                Return BitConverter.ToUInt16(Data, 12)
            End Get
            Set(ByVal value As UShort)
                Dim db() As Byte = BitConverter.GetBytes(value)
                Data(12) = db(0)
                Data(13) = db(1)
            End Set
        End Property
        <Category("DAC")> _
        Public Property Out1_10V_High() As UShort
            Get
                Return BitConverter.ToUInt16(Data, 14)
            End Get
            Set(ByVal value As UShort)
                Dim db() As Byte = BitConverter.GetBytes(value)
                Data(14) = db(0)
                Data(15) = db(1)
            End Set
        End Property
        <Category("DAC")> _
        Public Property Out2_10V_Low() As UShort
            Get
                Return BitConverter.ToUInt16(Data, 36)
            End Get
            Set(ByVal value As UShort)
                Dim db() As Byte = BitConverter.GetBytes(value)
                Data(36) = db(0)
                Data(37) = db(1)
            End Set
        End Property
        <Category("DAC")> _
        Public Property Out2_10V_High() As UShort
            Get
                Return BitConverter.ToUInt16(Data, 38)
            End Get
            Set(ByVal value As UShort)
                Dim db() As Byte = BitConverter.GetBytes(value)
                Data(38) = db(0)
                Data(39) = db(1)
            End Set
        End Property
        <Category("DAC")> _
        Public Property Out1_20mA_Low() As UShort
            Get
                Return BitConverter.ToUInt16(Data, 16)
            End Get
            Set(ByVal value As UShort)
                Dim db() As Byte = BitConverter.GetBytes(value)
                Data(16) = db(0)
                Data(17) = db(1)
            End Set
        End Property
        <Category("DAC")> _
        Public Property Out1_20mA_High() As UShort
            Get
                Return BitConverter.ToUInt16(Data, 18)
            End Get
            Set(ByVal value As UShort)
                Dim db() As Byte = BitConverter.GetBytes(value)
                Data(18) = db(0)
                Data(19) = db(1)
            End Set
        End Property
        <Category("DAC")> _
        Public Property Out2_20mA_Low() As UShort
            Get
                Return BitConverter.ToUInt16(Data, 40)
            End Get
            Set(ByVal value As UShort)
                Dim db() As Byte = BitConverter.GetBytes(value)
                Data(40) = db(0)
                Data(41) = db(1)
            End Set
        End Property
        <Category("DAC")> _
        Public Property Out2_20mA_High() As UShort
            Get
                Return BitConverter.ToUInt16(Data, 42)
            End Get
            Set(ByVal value As UShort)
                Dim db() As Byte = BitConverter.GetBytes(value)
                Data(42) = db(0)
                Data(43) = db(1)
            End Set
        End Property
        <Category("DAC")> _
        Public Property Out1_420mA_Low() As UShort
            Get
                Return BitConverter.ToUInt16(Data, 20)
            End Get
            Set(ByVal value As UShort)
                Dim db() As Byte = BitConverter.GetBytes(value)
                Data(20) = db(0)
                Data(21) = db(1)
            End Set
        End Property
        <Category("DAC")> _
        Public Property Out1_420mA_High() As UShort
            Get
                Return BitConverter.ToUInt16(Data, 22)
            End Get
            Set(ByVal value As UShort)
                Dim db() As Byte = BitConverter.GetBytes(value)
                Data(22) = db(0)
                Data(23) = db(1)
            End Set
        End Property
        <Category("DAC")> _
        Public Property Out2_420mA_Low() As UShort
            Get
                Return BitConverter.ToUInt16(Data, 44)
            End Get
            Set(ByVal value As UShort)
                Dim db() As Byte = BitConverter.GetBytes(value)
                Data(44) = db(0)
                Data(45) = db(1)
            End Set
        End Property
        <Category("DAC")> _
        Public Property Out2_420mA_High() As UShort
            Get
                Return BitConverter.ToUInt16(Data, 46)
            End Get
            Set(ByVal value As UShort)
                Dim db() As Byte = BitConverter.GetBytes(value)
                Data(46) = db(0)
                Data(47) = db(1)
            End Set
        End Property


        Public ReadOnly Property ReadCommand() As String
            Get
                ' Produces "ERD 0;1648;048;". The "000" format only pads values to three digits,
                ' so the four-digit address is sent unchanged.
                Return "ERD 0;" & Format(ADDRESS, "000") & ";" & Format(LENGTH, "000") & ";"
            End Get
        End Property

        <Browsable(False)> _
        ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Math.Floor(47 / 26) is 1, so the array has two entries and the property always
                ' returns two "EWR" commands.
                Dim STR(Math.Floor(47 / 26)) As String
                For iCount As Integer = 0 To Math.Floor(47 / 26)
                    STR(iCount) = "EWR"
                Next
                Return STR
            End Get
        End Property

        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                Dim pObjs As String() = DataString.Split(New Char() {";"c})
                ' A complete reply has 48 values and a trailing ';', which gives 49 items. Any
                ' other length is ignored without a message, and Data keeps its previous contents.
                If pObjs.Length = 49 Then
                    For i As Integer = 0 To pObjs.Length - 2
                        ' Val turns non-numeric text into 0. A value above 255 makes CByte throw,
                        ' which goes to ExceptionHandling and leaves Data only partly updated.
                        Data(i) = CByte(Val(pObjs(i)))
                    Next
                End If
            Catch ex As Exception
                ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub
    End Class

#End Region

#Region "HygroClip_private"
    Dim m_Properties As DeviceProperties
    Dim m_MFG As DeviceMFG
    Dim m_StatusInfo As DeviceStatusInfo
    Dim m_LoggSettings As DeviceLogSettings
    Dim m_Loggfile As DeviceLogFile
    Dim m_SensorData As DeviceSensorData
    Dim m_AnalogAdjust As DACAdjustData
    Dim m_Test As DeviceTest
    Dim m_Language As LanguageData
    Dim m_AdjustProcessRunning As Boolean
    Dim m_AsicCommand As AsicCmd
    Dim m_FDAInfo As DeviceFDAInfo
    Dim m_SensorQuality As DeviceSensorQuality

    ''' <summary>
    ''' Passes the port type, port address, device ID, device address, slave flag and 1 to the base
    ''' constructor. The slave flag later decides whether IsWriteProtectionActive skips an echoed
    ''' command. After InitProperties, each data object is assigned a new instance again, replacing
    ''' the ones InitProperties created.
    ''' </summary>
    Public Sub New(ByVal Port As ePortType, ByVal PortAddress As String, ByVal DeviceID As Char, ByVal DeviceAddress As Integer, ByVal Slave As Boolean)
        MyBase.New(Port, PortAddress, DeviceID, DeviceAddress, Slave, 1)
        InitProperties()
        Me.m_Properties = New DeviceProperties()
        Me.m_MFG = New DeviceMFG()
        Me.m_StatusInfo = New DeviceStatusInfo()
        Me.m_LoggSettings = New DeviceLogSettings()
        Me.m_Loggfile = New DeviceLogFile()
        Me.m_SensorData = New DeviceSensorData()
        Me.m_AnalogAdjust = New DACAdjustData()
        Me.m_Test = New DeviceTest()
        Me.m_AsicCommand = New AsicCmd()
        Me.m_FDAInfo = New DeviceFDAInfo()
        Me.m_SensorQuality = New DeviceSensorQuality()
        Me.m_Language = New LanguageData()
    End Sub
    ''' <summary>
    ''' Identifies the device only by its ID, with no port details. InitProperties still provides
    ''' every data object.
    ''' </summary>
    Public Sub New(ByVal DeviceID As Char)

        MyBase.New(DeviceID, 1)
        InitProperties()
    End Sub

    ''' <summary>
    ''' Called by every constructor, so each instance starts with the same FlashAdress_Code and a
    ''' full set of freshly created, non-null data objects. The Adjust object used by
    ''' AdjustHumiWithDynDelay is not created here.
    ''' </summary>
    Private Sub InitProperties()
        Me.FlashAdress_Code = &H800
        Me.m_Properties = New DeviceProperties()
        Me.m_MFG = New DeviceMFG()
        Me.m_StatusInfo = New DeviceStatusInfo()
        Me.m_LoggSettings = New DeviceLogSettings()
        Me.m_Loggfile = New DeviceLogFile()
        Me.m_SensorData = New DeviceSensorData()
        Me.m_AnalogAdjust = New DACAdjustData()
        Me.m_Test = New DeviceTest()
        Me.m_AsicCommand = New AsicCmd()
        Me.m_FDAInfo = New DeviceFDAInfo()
        Me.m_SensorQuality = New DeviceSensorQuality()
        Me.m_Language = New LanguageData()

    End Sub
#End Region

End Class
