' Two nested classes of HygroClip each hold a fixed byte image of one device memory region and
' expose typed properties that read and write straight into that array. DeviceMFG covers
' manufacturing data from offset 0, and DeviceProperties covers a 155-byte configuration block
' that starts at device address 52. The usual order is to build the read string from ReadCommand,
' pass the reply to SetData to fill the array, change properties, and then call GetData and
' WriteCommand together. Those two return arrays of the same length and order: one text block of
' "0;address;byte;byte;..." per entry, each paired with a command name. In DeviceMFG the write
' mode decides which blocks are produced, and a successful SetData switches that mode to
' WRITE_ALL.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports IxlaVia.Communication

Partial Public Class HygroClip
    Inherits DeviceBase
#Region "Classe - DeviceMFG"
    ''' <summary>
    ''' Class for MFG data
    ''' </summary>
    Partial Public Class DeviceMFG
        Implements IReadProperty, IWriteProperty
        ''' <summary>
        ''' Byte image of the manufacturing region, indexed by the eAdr offsets below. Every MFG
        ''' property reads or writes here, and SetData and GetData move the array to and from its
        ''' text form. GetData's WRITE_ALL branch reads indices up to 51.
        ''' </summary>
        Private Data(LENGTH - 1) As Byte
#Region "Classe - Property's"

        ''' <summary>
        ''' Sensor Hub from SHT11
        ''' </summary>
        <Category("MFG")> Public Property SensorHub() As Single
            Get
                ' The byte holds the value in twentieths. A stored 50 reads back as 2.5, so the
                ' resolution is 0.05 and the largest value that can be read is 255 / 20 = 12.75.
                Return CSng(Data(eAdr.MFG_SensorHub) / 20)
            End Get
            Set(ByVal value As Single)
                ' The byte cannot hold a sign, so a negative input is stored as its magnitude:
                ' -1.5 is stored the same way as 1.5, which becomes 30.
                value = Math.Abs(value)
                ' Math.Min clamps the product before CByte, so inputs above 12.75 store 255
                ' instead of throwing an overflow. CByte rounds to the nearest whole number, so
                ' 1.23 becomes 24.6, then 25, and reads back as 1.25.
                Data(eAdr.MFG_SensorHub) = CByte(Math.Min((value * 20), 255))
            End Set
        End Property

        ''' <summary>
        ''' Device ID
        ''' </summary>
        <Category("MFG")> Public Property DeviceID() As Byte
            Get
                ' Raw single byte at MFG_DeviceID, with no scaling or range check in either
                ' direction.
                Return Data(eAdr.MFG_DeviceID)
            End Get
            Set(ByVal value As Byte)
                Data(eAdr.MFG_DeviceID) = value
            End Set
        End Property

        ''' <summary>
        ''' File Version
        ''' </summary>
        <Category("Version")> Public Property FileVersion() As String
            Get
                ' Kept in a field rather than in Data, so it never appears in the GetData blocks
                ' and is not filled by SetData.
                Return m_FileVersion
            End Get
            Set(ByVal Value As String)
                m_FileVersion = Value
            End Set
        End Property
#End Region

#Region "Read from File"
        ''' <summary>
        ''' Read Command
        ''' </summary>
        Public ReadOnly Property ReadCommand() As String
            Get
                ' Builds the read request for this block: start offset 0 and LENGTH, each
                ' formatted as at least three digits and separated by semicolons. SetData expects
                ' the reply to contain exactly LENGTH values.
                Return "ERD 0;" & Format(0, "000") & ";" & Format(LENGTH, "000") & ";"
            End Get
        End Property
#End Region

#Region "Write to Device"
        ''' <summary>
        ''' Write Command
        ''' </summary>
        <Browsable(False)> Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' The default three entries match the three blocks GetData emits for
                ' WRITE_FILE_RELEVANT. The ReDim calls below shrink the array to two for WRITE_ALL
                ' and one for WRITE_SERIALNUMBER, so entry i here lines up with entry i of GetData
                ' for the same mode.
                Dim Cmd(2) As String
                If m_WriteMode = eWriteMode.WRITE_ALL Then
                    ReDim Cmd(1)
                End If
                If m_WriteMode = eWriteMode.WRITE_SERIALNUMBER Then
                    ReDim Cmd(0)
                End If
                ' Every entry carries the same command name; the modes differ only in how many
                ' entries there are.
                For i As Integer = 0 To Cmd.Length - 1
                    Cmd(i) = "EWR"
                Next
                Return Cmd
            End Get
        End Property

#End Region

#Region "Public Enums"
        ''' <summary>
        ''' File writing Mode Selection
        ''' </summary>
        Public Enum eWriteMode
            ''' <summary>
            ''' Write all except serialnumber
            ''' </summary>
            WRITE_FILE_RELEVANT
            ''' <summary>
            ''' Write all including serialnumber
            ''' </summary>
            WRITE_ALL
            ''' <summary>
            ''' Write serialnumber
            ''' </summary>
            WRITE_SERIALNUMBER
        End Enum

        ''' <summary>
        ''' Address Enumiration
        ''' </summary>
        Public Enum eAdr
            ''' <summary>
            ''' Each member is a byte offset into Data, and the gap to the next member gives the
            ''' field width. MFG_Bits1 to MFG_Bits4 and MFG_Key1 to MFG_Key4 are single bytes at 0
            ''' to 3 and 5 to 8, around MFG_ID at 4.
            ''' </summary>
            MFG_Bits1 = 0
            MFG_Bits2 = 1
            MFG_Bits3 = 2
            MFG_Bits4 = 3
            MFG_ID = 4
            MFG_Key1 = 5
            MFG_Key2 = 6
            MFG_Key3 = 7
            MFG_Key4 = 8
            ''' <summary>
            ''' The serial number runs from 9 up to MFG_ProdDate, so it is 10 bytes (9 to 18). This
            ''' is the exact range GetData sends in WRITE_SERIALNUMBER mode.
            ''' </summary>
            MFG_SerialNr = 9
            ''' <summary>
            ''' The production date spans four bytes, 19 to 22, before MFG_ProdID at 23.
            ''' </summary>
            MFG_ProdDate = 19
            MFG_ProdID = 23
            MFG_HWVersion = 24
            MFG_BaudrateDivider = 25
            MFG_Reserve1 = 26
            ''' <summary>
            ''' The name field runs from 27 to 38, 12 bytes. This is the only text field in the
            ''' WRITE_FILE_RELEVANT output.
            ''' </summary>
            MFG_Name = 27
            ''' <summary>
            ''' ADC1 and ADC2 take two bytes each (39 to 40 and 41 to 42). GetData's
            ''' WRITE_FILE_RELEVANT branch skips both.
            ''' </summary>
            MFG_ADC1 = 39
            MFG_ADC2 = 41
            MFG_Quartz2MHz = 43
            MFG_SensorHub = 44
            ''' <summary>
            ''' MFG_Reserve2 fills 45 to 49, between the one-byte SensorHub at 44 and DeviceID at
            ''' 50.
            ''' </summary>
            MFG_Reserve2 = 45
            MFG_DeviceID = 50
            ''' <summary>
            ''' MFG_Reserve3 at 51 is the highest index that any GetData branch writes.
            ''' </summary>
            MFG_Reserve3 = 51
        End Enum

        ''' <summary>
        ''' Key Enumireation
        ''' </summary>
        Public Enum eKey
            ''' <summary>
            ''' NONE is 0 and the following members take 1 to 4 in declaration order.
            ''' </summary>
            NONE = 0
            MENU
            UP
            DOWN
            ENTER
        End Enum

#End Region

#Region "Convert Data"
        ''' <summary>
        ''' Convert DataString to Bytes
        ''' </summary>
        ''' <param name="DataString"></param>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            ' Any conversion error goes to ExceptionHandling instead of propagating, so the caller
            ' never sees an exception from this method.
            Try
                ' The reply ends with a semicolon, so Split yields one extra empty element: LENGTH
                ' values produce LENGTH + 1 parts.
                Dim values() As String = DataString.Split(";"c)
                ' A reply with any other number of parts is ignored without notice, and Data and
                ' the write mode keep their previous contents.
                If values.Length = LENGTH + 1 Then
                    ' Set before the loop, so the mode is already WRITE_ALL even if a later byte
                    ' fails to convert. After a full read, the next GetData and WriteCommand pair
                    ' covers both 26-byte blocks, serial number included.
                    m_WriteMode = eWriteMode.WRITE_ALL

                    Dim i As Integer
                    ' Stops at Length - 2 so the trailing empty part is never converted.
                    For i = 0 To values.Length - 2
                        ' Val reads the leading number and gives 0 for text without one. CByte
                        ' throws for results outside 0 to 255; the bytes before that point are
                        ' then already overwritten and the later ones keep their old values.
                        Data(i) = CByte(Val(values(i)))
                    Next
                End If
            Catch ex As Exception
                ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub
        ''' <summary>
        ''' Convert Data to DataString
        ''' </summary>
        ''' <returns>DataString</returns>
        Public Function GetData() As String() Implements IWriteProperty.GetData
            ' This starting size is used only if the mode matches none of the branches below; each
            ' branch re-dimensions ret for its own block count.
            Dim ret(Math.Floor((LENGTH - 1) / 26)) As String
            Try
                Dim i As Integer

                ' Each block starts with "0;", then the start offset in three digits, then each
                ' byte in three digits followed by ";". For example, Data(0) = 5 and Data(1) = 12
                ' give "0;000;005;012;...".
                If m_WriteMode = eWriteMode.WRITE_ALL Then
                    ' Two blocks of 26 bytes each, offsets 0 to 25 and 26 to 51, which together
                    ' cover every eAdr member including the serial number.
                    ReDim ret(1)
                    ret(0) = "0;000;"
                    For i = 0 To 25
                        ret(0) &= Format(Data(i), "000") & ";"
                    Next
                    ret(1) = "0;026;"
                    For i = 26 To 51
                        ret(1) &= Format(Data(i), "000") & ";"
                    Next
                ElseIf m_WriteMode = eWriteMode.WRITE_FILE_RELEVANT Then
                    ' Three blocks: 0 to 8 (flag bytes, ID, keys), 27 to 38 (name) and 43 to 51
                    ' (Quartz2MHz through Reserve3). Offsets 9 to 26 and 39 to 42 are not sent;
                    ' these hold the serial number, production date, product ID, hardware version,
                    ' baudrate divider, Reserve1 and both ADC fields.
                    ReDim ret(2)
                    ret(0) = "0;000;"
                    ' The loop bound 8 is MFG_Key4, so this block ends just before the serial
                    ' number.
                    For i = 0 To 8
                        ret(0) &= Format(Data(i), "000") & ";"
                    Next
                    ret(1) = "0;027;"
                    For i = 27 To 38
                        ret(1) &= Format(Data(i), "000") & ";"
                    Next
                    ret(2) = "0;043;"
                    For i = 43 To 51
                        ret(2) &= Format(Data(i), "000") & ";"
                    Next
                ElseIf m_WriteMode = eWriteMode.WRITE_SERIALNUMBER Then
                    ' One block "0;009;" followed by the ten bytes from MFG_SerialNr (9) to
                    ' MFG_ProdDate - 1 (18).
                    ReDim ret(0)
                    ret(0) = "0;009;"
                    For i = eAdr.MFG_SerialNr To eAdr.MFG_ProdDate - 1
                        ret(0) &= Format(Data(i), "000") & ";"
                    Next
                End If
                ' The array length equals WriteCommand's count for the same mode, provided
                ' m_WriteMode does not change between the two calls.
                Return ret
            Catch ex As Exception
                ExceptionHandling(ex.Message, ex.StackTrace)
                ' On an error the partly built array is returned, so a block may be missing bytes
                ' or may still be Nothing.
                Return ret
            End Try
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Device Properties
    ''' </summary>
    <Serializable(), TypeConverter(GetType(ExpandableObjectConverter)), Description("Properites")> _
    Partial Public Class DeviceProperties
        Implements IReadProperty, IWriteProperty
        ''' <summary>
        ''' Version text kept outside Data, so it is neither read from nor written to the device
        ''' blocks.
        ''' </summary>
        Private m_FileVersion As String
        ''' <summary>
        ''' Reference to a separate sensor quality object. It is not part of the byte image and is
        ''' only passed through by the SensorQuality property.
        ''' </summary>
        Private m_SensorQuality As IxlaVia.HygroClip.DeviceSensorQuality
        ''' <summary>
        ''' Device address of Data(0). GetData adds it to each block's array offset, so block 1
        ''' starts at 52 + 26 = 78, and ReadCommand uses it as the start address.
        ''' </summary>
        Protected Const ADDRESS As Integer = 52
        ''' <summary>
        ''' Size of the block. It fixes the Data bounds, the 156 parts SetData requires, and the
        ''' split into six transfer blocks (five of 26 bytes and one of 25).
        ''' </summary>
        Protected Const LENGTH As Integer = 155
        ''' <summary>
        ''' Configuration byte image. The offsets the properties use are positions in this array, so
        ''' a field's device address is ADDRESS plus its offset.
        ''' </summary>
        Protected Data(LENGTH - 1) As Byte

        Public Sub New()
            ' Fills the text fields with ASCII spaces. A new object therefore reads Description
            ' and HumiUnit back as empty strings (Trim drops spaces but not NUL bytes), and
            ' GetData sends spaces there.
            Description = Space(12)
            HumiUnit = Space(2)
        End Sub

#Region "File Relevant"

        ''' <summary>
        ''' Enable Menu
        ''' </summary>
        <Category("Display")> Public Property MenuEnable() As Boolean
            Get
                ' Tests only this mask within CFG_Bits1. Any nonzero result of the AND counts as
                ' set, whatever the other flag bits hold.
                If (Data(eAdr.CFG_Bits1) And eBit1.EnableMenu) > 0 Then Return True Else Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ' OR sets only this mask's bits. CByte turns the Integer result of the enum
                    ' operation back into a byte.
                    Data(eAdr.CFG_Bits1) = CByte(Data(eAdr.CFG_Bits1) Or eBit1.EnableMenu)
                Else
                    ' AND NOT clears only this mask's bits, so the other flags that share
                    ' CFG_Bits1 keep their state.
                    Data(eAdr.CFG_Bits1) = CByte(Data(eAdr.CFG_Bits1) And Not eBit1.EnableMenu)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Enable Trend
        ''' </summary>
        <Category("Display")> Public Property TrendEnable() As Boolean
            Get
                ' Same single-bit pattern as MenuEnable, with the trend mask in the same byte.
                If (Data(eAdr.CFG_Bits1) And eBit1.EnbTrend) > 0 Then Return True Else Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(eAdr.CFG_Bits1) = CByte(Data(eAdr.CFG_Bits1) Or eBit1.EnbTrend)
                Else
                    Data(eAdr.CFG_Bits1) = CByte(Data(eAdr.CFG_Bits1) And Not eBit1.EnbTrend)
                End If
            End Set
        End Property
        '****************************************************************
        'fCFG.Bit1
        '****************************************************************
        ''' <summary>
        ''' Enable CalcData1
        ''' </summary>
        <Category("FixValue")> Public Property FixValue1Enable() As Boolean
            Get
                ' Flag for the first fixed value. It sits in CFG_Bits1 alongside the display flags
                ' and is handled the same way.
                If (Data(eAdr.CFG_Bits1) And eBit1.EnbCalcD1) > 0 Then Return True Else Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(eAdr.CFG_Bits1) = CByte(Data(eAdr.CFG_Bits1) Or eBit1.EnbCalcD1)
                Else
                    Data(eAdr.CFG_Bits1) = CByte(Data(eAdr.CFG_Bits1) And Not eBit1.EnbCalcD1)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Enable CalcData2
        ''' </summary>
        <Category("FixValue")> Public Property FixValue2Enable() As Boolean
            Get
                ' Companion flag to FixValue1Enable, with its own mask in the same byte.
                If (Data(eAdr.CFG_Bits1) And eBit1.EnbCalcD2) > 0 Then Return True Else Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(eAdr.CFG_Bits1) = CByte(Data(eAdr.CFG_Bits1) Or eBit1.EnbCalcD2)
                Else
                    Data(eAdr.CFG_Bits1) = CByte(Data(eAdr.CFG_Bits1) And Not eBit1.EnbCalcD2)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Enable smaller as 100%
        ''' </summary>
        <Category("Device")> Public Property EnableHumiLimit() As Boolean
            Get
                ' Humidity-limit flag. Toggling it touches only its own mask in CFG_Bits1.
                If (Data(eAdr.CFG_Bits1) And eBit1.EnbLimitHumi) > 0 Then Return True Else Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(eAdr.CFG_Bits1) = CByte(Data(eAdr.CFG_Bits1) Or eBit1.EnbLimitHumi)
                Else
                    Data(eAdr.CFG_Bits1) = CByte(Data(eAdr.CFG_Bits1) And Not eBit1.EnbLimitHumi)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Enable Monolog
        ''' </summary>
        <Category("Device")> Public Property MonologEnable() As Boolean
            Get
                ' Another mask in CFG_Bits1, read and written exactly like the others.
                If (Data(eAdr.CFG_Bits1) And eBit1.EnableMonolog) > 0 Then Return True Else Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(eAdr.CFG_Bits1) = CByte(Data(eAdr.CFG_Bits1) Or eBit1.EnableMonolog)
                Else
                    Data(eAdr.CFG_Bits1) = CByte(Data(eAdr.CFG_Bits1) And Not eBit1.EnableMonolog)
                End If
            End Set
        End Property

        '****************************************************************
        'fCFG.Bit2
        '****************************************************************
        ''' <summary>
        ''' Enable Alarm1 
        ''' </summary>
        <Category("Alarm")> Public Property Alarm1Enable() As Boolean
            Get
                ' The alarm flags live in the second flag byte, CFG_Bits2, and use the same test,
                ' set and clear steps as the CFG_Bits1 properties.
                If (Data(eAdr.CFG_Bits2) And eBit2.Alarm1Enable) > 0 Then Return True Else Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ' OR with the Alarm1 mask leaves the Alarm2 and Alarm3 bits in CFG_Bits2
                    ' unchanged.
                    Data(eAdr.CFG_Bits2) = CByte(Data(eAdr.CFG_Bits2) Or eBit2.Alarm1Enable)
                Else
                    Data(eAdr.CFG_Bits2) = CByte(Data(eAdr.CFG_Bits2) And Not eBit2.Alarm1Enable)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Enable Alarm2
        ''' </summary>
        <Category("Alarm")> Public Property Alarm2Enable() As Boolean
            Get
                ' Shares CFG_Bits2 with the other two alarm enables.
                If (Data(eAdr.CFG_Bits2) And eBit2.Alarm2Enable) > 0 Then Return True Else Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(eAdr.CFG_Bits2) = CByte(Data(eAdr.CFG_Bits2) Or eBit2.Alarm2Enable)
                Else
                    Data(eAdr.CFG_Bits2) = CByte(Data(eAdr.CFG_Bits2) And Not eBit2.Alarm2Enable)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Enable Alarm3
        ''' </summary>
        <Category("Alarm")> Public Property Alarm3Enable() As Boolean
            Get
                ' Shares CFG_Bits2 with the other two alarm enables.
                If (Data(eAdr.CFG_Bits2) And eBit2.Alarm3Enable) > 0 Then Return True Else Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Data(eAdr.CFG_Bits2) = CByte(Data(eAdr.CFG_Bits2) Or eBit2.Alarm3Enable)
                Else
                    Data(eAdr.CFG_Bits2) = CByte(Data(eAdr.CFG_Bits2) And Not eBit2.Alarm3Enable)
                End If
            End Set
        End Property

        '****************************************************************
        'fCFG.Relais
        '****************************************************************
        ''' <summary>
        ''' Relais 1
        ''' </summary>
        ''' <value>eRelais</value>
        ''' <remarks>
        ''' <list>
        ''' <item>[0] : OFF        </item>
        ''' <item>[1] : ONDUR      </item>	
        ''' <item>[2] : STATOR     </item>	
        ''' <item>[3] : STATXOR    </item>	
        ''' <item>[4] : HILO1      </item>	
        ''' <item>[5] : HILO2      </item>	
        ''' <item>[6] : TASTER     </item>	
        ''' <item>[7] : DURTASTER  </item>	
        ''' <item>[8] : PROPDUR    </item>	
        ''' <item>[9] : PROPSTOR   </item>	
        ''' </list>
        ''' </remarks>
        <Category("Relais")> Public Property Relais1() As eRelais
            Get
                ' The byte is cast to the enum with no range check, so a stored number with no
                ' matching eRelais member comes through as that bare number.
                Return CType(Data(eAdr.CFG_Relais1), eRelais)
            End Get
            Set(ByVal value As eRelais)
                ' CByte throws OverflowException for an enum value outside 0 to 255. Nothing else
                ' is validated.
                Data(eAdr.CFG_Relais1) = CByte(value)
            End Set
        End Property
        ''' <summary>
        ''' Relais 1 Alarm
        ''' </summary>
        ''' <value>eRelaisAlarm</value>
        ''' <remarks>
        ''' <list>
        ''' <item>[0] : NONE   </item>
        ''' <item>[1] : ALARM1 </item>	
        ''' <item>[2] : ALARM2 </item>	
        ''' <item>[3] : ALARM1EXT  </item>	
        ''' <item>[4] : ALARM2EXT </item>	
        ''' <item>[5] : Not used  </item>	
        ''' <item>[6] : NOTUSED2  </item>	
        ''' <item>[7] : NOTUSED3  </item>	
        ''' <item>[8] : ALL_BITS  </item>	
        ''' <item>[9] : DEVICE_ERR  </item>	
        ''' </list>
        ''' </remarks>
        <Category("Relais")> Public Property Relais1Alarm() As eRelaisAlarm
            Get
                ' Direct byte-to-enum cast, same as Relais1; undefined numbers are passed through.
                Return CType(Data(eAdr.CFG_Relais1Alarm), eRelaisAlarm)
            End Get
            Set(ByVal value As eRelaisAlarm)
                Data(eAdr.CFG_Relais1Alarm) = CByte(value)
            End Set
        End Property
        ''' <summary>
        ''' Relais 2
        ''' </summary>
        ''' <value>eRelais</value>
        ''' <remarks>
        ''' <list>
        ''' <item>[0] : OFF        </item>
        ''' <item>[1] : ONDUR      </item>	
        ''' <item>[2] : STATOR     </item>	
        ''' <item>[3] : STATXOR    </item>	
        ''' <item>[4] : HILO1      </item>	
        ''' <item>[5] : HILO2      </item>	
        ''' <item>[6] : TASTER     </item>	
        ''' <item>[7] : DURTASTER  </item>	
        ''' <item>[8] : PROPDUR    </item>	
        ''' <item>[9] : PROPSTOR   </item>	
        ''' </list>
        ''' </remarks>
        <Category("Relais")> Public Property Relais2() As eRelais
            Get
                ' Second relay mode byte, decoded like Relais1.
                Return CType(Data(eAdr.CFG_Relais2), eRelais)
            End Get
            Set(ByVal value As eRelais)
                Data(eAdr.CFG_Relais2) = CByte(value)
            End Set
        End Property
        ''' <summary>
        ''' Relais 2 Alarm
        ''' </summary>
        ''' <value>eRelaisAlarm</value>
        ''' <remarks>
        ''' <list>
        ''' <item>[0] : NONE   </item>
        ''' <item>[1] : ALARM1 </item>	
        ''' <item>[2] : ALARM2 </item>	
        ''' <item>[3] : ALARM1EXT  </item>	
        ''' <item>[4] : ALARM2EXT </item>	
        ''' <item>[5] : Not used  </item>	
        ''' <item>[6] : NOTUSED2  </item>	
        ''' <item>[7] : NOTUSED3  </item>	
        ''' <item>[8] : ALL_BITS  </item>	
        ''' <item>[9] : DEVICE_ERR  </item>	
        ''' </list>
        ''' </remarks>
        <Category("Relais")> Public Property Relais2Alarm() As eRelaisAlarm
            Get
                ' Alarm source for the second relay, decoded like Relais1Alarm.
                Return CType(Data(eAdr.CFG_Relais2Alarm), eRelaisAlarm)
            End Get
            Set(ByVal value As eRelaisAlarm)
                Data(eAdr.CFG_Relais2Alarm) = CByte(value)
            End Set
        End Property
        ''' <summary>
        ''' Output Type Voltage or Current
        ''' </summary>
        ''' <value>eEndstufe</value>
        ''' <remarks>
        ''' <list>
        ''' <item>[0] : VOLTAGE  </item>
        ''' <item>[1] : CURRENT </item>	
        ''' </list>
        ''' </remarks>
        <Category("Output")> Public Property Endstufe() As eEndstufe
            Get
                ' One byte chooses the output stage. Values other than the listed two are passed
                ' through unchanged.
                Return CType(Data(eAdr.CFG_AnalogOutMode), eEndstufe)
            End Get
            Set(ByVal value As eEndstufe)
                Data(eAdr.CFG_AnalogOutMode) = CByte(value)
            End Set
        End Property
        ''' <summary>
        ''' Selectet Ouput
        ''' Output 1 0..100[%rH]...0:°C...120°C...20mA
        ''' </summary>
        ''' <value>eDataSelect</value>
        ''' <remarks>
        ''' <list>
        ''' <item>[0] : Humi°C  </item>
        ''' <item>[1] : Temp°C </item>	
        ''' <item>[2] : TempdP°C </item>	
        ''' <item>[3] : Counter1ext </item>	
        ''' <item>[4] : Counter2ext  </item>	
        ''' <item>[5] : ADC1  </item>	
        ''' <item>[6] : ADC2  </item>	
        ''' <item>[7] : Time  </item>	
        ''' <item>[11] : HumiF °F </item>	
        ''' </list>
        ''' </remarks>
        <Category("Output")> Public Property Out1Select() As eDataSelect
            Get
                ' Output source byte. The documented codes skip 8 to 10, and such values would
                ' still be returned as plain numbers.
                Return CType(Data(eAdr.CFG_AnalogOutSelect1), eDataSelect)
            End Get
            Set(ByVal value As eDataSelect)
                Data(eAdr.CFG_AnalogOutSelect1) = CByte(value)
            End Set
        End Property
        ''' <summary>
        ''' Output 2
        ''' </summary>
        ''' <value>eDataSelect</value>
        ''' <remarks>
        ''' <list>
        ''' <item>[0] : Humi°C sollte auch funktionieren!</item>
        ''' <item>[1] : Temp  </item>
        ''' <item>[2] : TempdP  </item>
        ''' <item>[3] : Counter1ext </item>	
        ''' <item>[4] : Counter2ext </item>	
        ''' <item>[5] : ADC1  </item>	
        ''' <item>[6] : ADC2  </item>	
        ''' <item>[7] : Time  </item>	
        ''' <item>[11] : HumiF </item>	
        ''' </list>
        ''' </remarks>
        <Category("Output")> Public Property Out2Select() As eDataSelect
            Get
                ' Same encoding as Out1Select, stored at its own offset.
                Return CType(Data(eAdr.CFG_AnalogOutSelect2), eDataSelect)
            End Get
            Set(ByVal value As eDataSelect)
                Data(eAdr.CFG_AnalogOutSelect2) = CByte(value)
            End Set
        End Property

        ''' <summary>
        ''' Calculation Unit °C=Dewpoint or °F=Frostpoint  
        ''' </summary>
        ''' <value>eCalculation</value>
        <Category("Device")> Public Property Calculation() As eCalculation
            Get
                ' Raw calculation-mode byte. CalcUnitString uses it to decide whether a unit
                ' string applies.
                Return CType(Data(eAdr.CFG_Calculation), eCalculation)
            End Get
            Set(ByVal value As eCalculation)
                Data(eAdr.CFG_Calculation) = CByte(value)
            End Set
        End Property

        ''' <summary>
        ''' Temperature Unit Temp Unit, °C or °F
        ''' </summary>
        ''' <value>eTempUnit</value>
        ''' <seealso cref="TempUnitString">TempUnitString </seealso>
        <Category("Language")> Public Property UnitTemp() As eTempUnit
            Get
                ' Temperature unit byte, which TempUnitString and, through it, CalcUnitString
                ' depend on.
                Return CType(Data(eAdr.CFG_UnitTemperature), eTempUnit)
            End Get
            Set(ByVal value As eTempUnit)
                Data(eAdr.CFG_UnitTemperature) = CByte(value)
            End Set
        End Property
        ''' <summary>
        ''' Temp. Unit String °C or °F
        ''' </summary>
        ''' <seealso cref="UnitTemp"> UnitTemp</seealso>
        <Category("Language")> Public ReadOnly Property TempUnitString() As String
            Get
                ' Any byte other than the two known units gives "?", so a fresh all-zero image
                ' gives whatever unit maps to 0.
                If UnitTemp = eTempUnit.Celsius Then Return "°C"
                If UnitTemp = eTempUnit.Farenheit Then Return "°F"
                Return "?"
            End Get
        End Property
        ''' <summary>
        ''' Calculation Unit String °C or °F
        ''' </summary>
        ''' <seealso cref="Calculation"> </seealso>
        ''' <seealso cref="eCalculation">  </seealso>
        <Category("Language")> Public ReadOnly Property CalcUnitString() As String
            Get
                ' Dew point and frost point are temperatures, so only these two modes borrow the
                ' temperature unit string.
                If Calculation = eCalculation.CALC_DEWPOINT_DP _
                    Or Calculation = eCalculation.CALC_FROSTPOINT_FP Then
                    ' Follows UnitTemp, so changing UnitTemp also changes this result.
                    Return TempUnitString
                End If

                ' Every other calculation mode gets an empty unit string.
                Return ""
            End Get
        End Property

        '****************************************************************
        'fDisplay 
        '****************************************************************
        ''' <summary>
        ''' BacklightTimeout
        ''' </summary>
        <Category("Display")> Public Property BacklightTimeout() As Byte
            Get
                ' Raw byte with the full 0 to 255 range and no unit conversion.
                Return Data(eAdr.CFG_BacklightTimeout)
            End Get
            Set(ByVal value As Byte)
                Data(eAdr.CFG_BacklightTimeout) = value
            End Set
        End Property
        ''' <summary>
        ''' DisplayMode
        ''' </summary>
        <Category("Display")> Public Property DisplayMode() As eDisplayMode
            Get
                ' Display mode byte cast to eDisplayMode without validation.
                Return CType(Data(eAdr.CFG_DisplayMode), eDisplayMode)
            End Get
            Set(ByVal value As eDisplayMode)
                Data(eAdr.CFG_DisplayMode) = CByte(value)
            End Set
        End Property
        ''' <summary>
        ''' Desimalpoint accuracy
        ''' </summary>
        <Category("Display")> Public Property DisplayAccuracy() As Byte
            Get
                ' Raw byte holding the number of decimal places; it is not checked against any
                ' limit.
                Return Data(eAdr.CFG_DisplayAccuracy)
            End Get
            Set(ByVal value As Byte)
                Data(eAdr.CFG_DisplayAccuracy) = value
            End Set
        End Property
        ''' <summary>
        ''' Display Kontrast 0..255
        ''' </summary>
        <Category("Display")> Public Property DisplayKontrast() As Byte
            Get
                ' Contrast byte stored and returned unchanged, 0 to 255.
                Return Data(eAdr.CFG_DisplayKontrast)
            End Get
            Set(ByVal value As Byte)
                Data(eAdr.CFG_DisplayKontrast) = value
            End Set
        End Property
        ''' <summary>
        ''' Backlight Mode
        ''' </summary>
        <Category("Display")> Public Property BacklightMode() As eBacklight
            Get
                ' Backlight mode byte cast to eBacklight without validation.
                Return CType(Data(eAdr.CFG_BacklightMode), eBacklight)
            End Get
            Set(ByVal value As eBacklight)
                Data(eAdr.CFG_BacklightMode) = CByte(value)
            End Set
        End Property


        '****************************************************************
        ''' <summary>
        ''' Analog Data Out1 Low
        ''' </summary>
        ''' <seealso cref="Out1Hi"> </seealso>
        <Category("Output")> Public Property Out1Low() As Short
            Get
                ' Reads two bytes starting at this offset as a signed 16-bit value in
                ' BitConverter's machine byte order, which is little-endian on the common .NET
                ' platforms. Bytes 44 and 1 therefore read as 300.
                Return BitConverter.ToInt16(Data, eAdr.CFG_AnalogOutLow1)
            End Get
            Set(ByVal value As Short)
                ' GetBytes uses the same byte order as ToInt16, so a value round-trips. For
                ' example, -1 is stored as 255, 255.
                Dim ary() As Byte = BitConverter.GetBytes(value)
                Data(eAdr.CFG_AnalogOutLow1) = ary(0)
                Data(eAdr.CFG_AnalogOutLow1 + 1) = ary(1)
            End Set
        End Property
        ''' <summary>
        ''' Analog Data Out1 Hi
        ''' </summary>
        ''' <seealso cref="Out1Low"> </seealso>
        <Category("Output")> Public Property Out1Hi() As Short
            Get
                ' Same two-byte signed layout as Out1Low, so Out1Low and Out1Hi together occupy
                ' four bytes.
                Return BitConverter.ToInt16(Data, eAdr.CFG_AnalogOutHi1)
            End Get
            Set(ByVal value As Short)
                Dim ary() As Byte = BitConverter.GetBytes(value)
                Data(eAdr.CFG_AnalogOutHi1) = ary(0)
                Data(eAdr.CFG_AnalogOutHi1 + 1) = ary(1)
            End Set
        End Property
        ''' <summary>
        ''' Analog Data Out2 Low
        ''' </summary>
        ''' <seealso cref="Out2Hi"> </seealso>
        <Category("Output")> Public Property Out2Low() As Short
            Get
                ' Two-byte signed value, encoded like Out1Low.
                Return BitConverter.ToInt16(Data, eAdr.CFG_AnalogOutLow2)
            End Get
            Set(ByVal value As Short)
                Dim ary() As Byte = BitConverter.GetBytes(value)
                Data(eAdr.CFG_AnalogOutLow2) = ary(0)
                Data(eAdr.CFG_AnalogOutLow2 + 1) = ary(1)
            End Set
        End Property
        ''' <summary>
        ''' Analog Data Out2 Hi
        ''' </summary>
        ''' <seealso cref="Out2Low"> </seealso>
        <Category("Output")> Public Property Out2Hi() As Short
            Get
                ' Two-byte signed value, encoded like Out1Low.
                Return BitConverter.ToInt16(Data, eAdr.CFG_AnalogOutHi2)
            End Get
            Set(ByVal value As Short)
                Dim ary() As Byte = BitConverter.GetBytes(value)
                Data(eAdr.CFG_AnalogOutHi2) = ary(0)
                Data(eAdr.CFG_AnalogOutHi2 + 1) = ary(1)
            End Set
        End Property


        ''' <summary>
        ''' Adc1 Low
        ''' </summary>
        ''' <seealso cref="ADC1Hi"> </seealso>
        <Category("Relais")> Public Property ADC1Low() As Short
            Get
                ' Raw signed 16-bit value, not scaled, unlike the relay setpoints, which are held
                ' in tenths.
                Return BitConverter.ToInt16(Data, eAdr.CFG_ADC1Low)
            End Get
            Set(ByVal value As Short)
                Dim ary() As Byte = BitConverter.GetBytes(value)
                Data(eAdr.CFG_ADC1Low) = ary(0)
                Data(eAdr.CFG_ADC1Low + 1) = ary(1)
            End Set
        End Property
        ''' <summary>
        ''' Adc1 Hi
        ''' </summary>
        ''' <seealso cref="ADC1Low"> </seealso>
        <Category("Relais")> Public Property ADC1Hi() As Short
            Get
                ' Two bytes, same byte order as ADC1Low.
                Return BitConverter.ToInt16(Data, eAdr.CFG_ADC1Hi)
            End Get
            Set(ByVal value As Short)
                Dim ary() As Byte = BitConverter.GetBytes(value)
                Data(eAdr.CFG_ADC1Hi) = ary(0)
                Data(eAdr.CFG_ADC1Hi + 1) = ary(1)
            End Set
        End Property

        ''' <summary>
        ''' Adc2 Low
        ''' </summary>
        ''' <seealso cref="ADC2Hi"> </seealso>
        <Category("Relais")> Public Property ADC2Low() As Short
            Get
                ' Two bytes, same byte order as ADC1Low.
                Return BitConverter.ToInt16(Data, eAdr.CFG_ADC2Low)
            End Get
            Set(ByVal value As Short)
                Dim ary() As Byte = BitConverter.GetBytes(value)
                Data(eAdr.CFG_ADC2Low) = ary(0)
                Data(eAdr.CFG_ADC2Low + 1) = ary(1)
            End Set
        End Property
        ''' <summary>
        ''' Adc2 Hi
        ''' </summary>
        ''' <seealso cref="ADC2Low"> </seealso>
        <Category("Relais")> Public Property ADC2Hi() As Short
            Get
                ' Two bytes, same byte order as ADC1Low.
                Return BitConverter.ToInt16(Data, eAdr.CFG_ADC2Hi)
            End Get
            Set(ByVal value As Short)
                Dim ary() As Byte = BitConverter.GetBytes(value)
                Data(eAdr.CFG_ADC2Hi) = ary(0)
                Data(eAdr.CFG_ADC2Hi + 1) = ary(1)
            End Set
        End Property

        ''' <summary>
        ''' FixValue1
        ''' </summary>
        ''' <seealso cref="FixValue2">  </seealso>
        <Category("FixValue")> Public Property FixValue1() As Single
            Get
                ' Reads four bytes as an IEEE 754 single in machine byte order, so the field
                ' occupies this offset through offset + 3.
                Return BitConverter.ToSingle(Data, eAdr.CFG_AdrCalcData1)
            End Get
            Set(ByVal value As Single)
                ' Array.Copy writes all four bytes of the single at once, in place of the per-byte
                ' writes the Short properties use.
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.CFG_AdrCalcData1, 4)
            End Set
        End Property
        ''' <summary>
        ''' FixValue2
        ''' </summary>
        ''' <seealso cref="FixValue1"> </seealso>
        <Category("FixValue")> Public Property FixValue2() As Single
            Get
                ' Four-byte single, like FixValue1.
                Return BitConverter.ToSingle(Data, eAdr.CFG_AdrCalcData2)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.CFG_AdrCalcData2, 4)
            End Set
        End Property
        ''' <summary>
        ''' Alarm1 Low
        ''' </summary>
        ''' <seealso cref="Alarm1Hi">  </seealso>
        <Category("Alarm")> Public Property Alarm1Low() As Single
            Get
                ' Alarm thresholds are full four-byte singles with no scaling, so they keep
                ' fractional values exactly as a Single holds them.
                Return BitConverter.ToSingle(Data, eAdr.CFG_Alarm1Low)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.CFG_Alarm1Low, 4)
            End Set
        End Property
        ''' <summary>
        ''' Alarm1 Hi
        ''' </summary>
        ''' <seealso cref="Alarm1Low">  </seealso>
        <Category("Alarm")> Public Property Alarm1Hi() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.CFG_Alarm1Hi)
            End Get
            Set(ByVal value As Single)
                ' Writes four bytes at CFG_Alarm1Hi in the same layout as Alarm1Low.
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.CFG_Alarm1Hi, 4)
            End Set
        End Property
        ''' <summary>
        ''' Alarm1 Hy
        ''' </summary>
        ''' <seealso cref="Alarm1Hi">  </seealso>
        <Category("Alarm")> Public Property Alarm1Hy() As Single
            Get
                ' Alarm hysteresis is a four-byte single, unlike the relay hysteresis, which is
                ' stored in tenths in two bytes.
                Return BitConverter.ToSingle(Data, eAdr.CFG_Alarm1Hy)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.CFG_Alarm1Hy, 4)
            End Set
        End Property


        ''' <summary>
        ''' Alarm2 Low
        ''' </summary>
        ''' <seealso cref="Alarm2Hi">  </seealso>
        <Category("Alarm")> Public Property Alarm2Low() As Single
            Get
                ' Second alarm threshold, four bytes.
                Return BitConverter.ToSingle(Data, eAdr.CFG_Alarm2Low)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.CFG_Alarm2Low, 4)
            End Set
        End Property
        ''' <summary>
        ''' Alarm2 Hi
        ''' </summary>
        ''' <seealso cref="Alarm2Low">  </seealso>
        <Category("Alarm")> Public Property Alarm2Hi() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.CFG_Alarm2Hi)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.CFG_Alarm2Hi, 4)
            End Set
        End Property
        ''' <summary>
        ''' Alarm2 Hy
        ''' </summary>
        ''' <seealso cref="Alarm2Hi">  </seealso>
        <Category("Alarm")> Public Property Alarm2Hy() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.CFG_Alarm2Hy)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.CFG_Alarm2Hy, 4)
            End Set
        End Property

        ''' <summary>
        ''' Alarm3 Low
        ''' </summary>
        ''' <seealso cref="Alarm3Hi">  </seealso>
        <Category("Alarm")> Public Property Alarm3Low() As Single
            Get
                ' Third alarm threshold, four bytes.
                Return BitConverter.ToSingle(Data, eAdr.CFG_Alarm3Low)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.CFG_Alarm3Low, 4)
            End Set
        End Property
        ''' <summary>
        ''' Alarm3 Hi
        ''' </summary>
        ''' <seealso cref="Alarm3Low">  </seealso>
        <Category("Alarm")> Public Property Alarm3Hi() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.CFG_Alarm3Hi)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.CFG_Alarm3Hi, 4)
            End Set
        End Property
        ''' <summary>
        ''' Alarm3 Hy
        ''' </summary>
        ''' <seealso cref="Alarm3Hi">  </seealso>
        <Category("Alarm")> Public Property Alarm3Hy() As Single
            Get
                Return BitConverter.ToSingle(Data, eAdr.CFG_Alarm3Hy)
            End Get
            Set(ByVal value As Single)
                Array.Copy(BitConverter.GetBytes(value), 0, Data, eAdr.CFG_Alarm3Hy, 4)
            End Set
        End Property

        ''' <summary>
        ''' Relais 1 Hysterese
        ''' </summary>
        <Category("Relais")> Public Property Relais1Hysterese() As Single
            Get
                ' Stored as a signed 16-bit count of tenths. A raw 25 reads as 2.5, so the
                ' representable range is -3276.8 to 3276.7.
                Return BitConverter.ToInt16(Data, eAdr.CFG_Hysterese1) / 10
            End Get
            Set(ByVal value As Single)
                ' CShort rounds value * 10 to the nearest whole number, so 12.34 stores 123 and
                ' reads back as 12.3. Results beyond the Short range throw OverflowException.
                Dim ary() As Byte = BitConverter.GetBytes(CShort(value * 10))
                Data(eAdr.CFG_Hysterese1) = ary(0)
                Data(eAdr.CFG_Hysterese1 + 1) = ary(1)
            End Set
        End Property
        ''' <summary>
        ''' Relais 2 Hysterese
        ''' </summary>
        <Category("Relais")> Public Property Relais2Hysterese() As Single
            Get
                ' Same tenths encoding as Relais1Hysterese.
                Return BitConverter.ToInt16(Data, eAdr.CFG_Hysterese2) / 10
            End Get
            Set(ByVal value As Single)
                Dim ary() As Byte = BitConverter.GetBytes(CShort(value * 10))
                Data(eAdr.CFG_Hysterese2) = ary(0)
                Data(eAdr.CFG_Hysterese2 + 1) = ary(1)
            End Set
        End Property

        ''' <summary>
        ''' Relais 1 Setpoint
        ''' </summary>
        <Category("Relais")> Public Property Relais1Setpoint() As Single
            Get
                ' Setpoint in tenths: stored bytes 232 and 3 (1000 in little-endian order) read as
                ' 100.0.
                Return BitConverter.ToInt16(Data, eAdr.CFG_Setpoint1) / 10
            End Get
            Set(ByVal value As Single)
                ' Scaling by 10 before CShort keeps one decimal place; any further digits are
                ' rounded away.
                Dim ary() As Byte = BitConverter.GetBytes(CShort(value * 10))
                Data(eAdr.CFG_Setpoint1) = ary(0)
                Data(eAdr.CFG_Setpoint1 + 1) = ary(1)
            End Set
        End Property
        ''' <summary>
        ''' Relais 2 Setpoint
        ''' </summary>
        <Category("Relais")> Public Property Relais2Setpoint() As Single
            Get
                ' Same tenths encoding as Relais1Setpoint.
                Return BitConverter.ToInt16(Data, eAdr.CFG_Setpoint2) / 10
            End Get
            Set(ByVal value As Single)
                Dim ary() As Byte = BitConverter.GetBytes(CShort(value * 10))
                Data(eAdr.CFG_Setpoint2) = ary(0)
                Data(eAdr.CFG_Setpoint2 + 1) = ary(1)
            End Set
        End Property


        ''' <summary>
        ''' Humi Unit
        ''' </summary>
        <Category("Language")> Public Property HumiUnit() As String
            Get
                ' Two ASCII bytes with surrounding whitespace removed. NUL bytes are not
                ' whitespace to Trim, so they stay in the result.
                Return New System.Text.ASCIIEncoding().GetString(Data, eAdr.CFG_HumiConstUnit, 2).Trim
            End Get
            Set(ByVal value As String)
                ' PadRight ensures at least two characters so GetBytes can always take exactly
                ' two. A longer input is cut to its first two characters.
                value = value.PadRight(2)
                ' ASCIIEncoding writes '?' for any character above code 127, so non-ASCII unit
                ' symbols do not survive.
                Call New System.Text.ASCIIEncoding().GetBytes(value, 0, 2, Data, eAdr.CFG_HumiConstUnit)
            End Set
        End Property

        ''' <summary>
        ''' Description
        ''' </summary>
        <Category("Device")> Public Property Description() As String
            Get
                ' Twelve ASCII bytes, trimmed of spaces on read.
                Return New System.Text.ASCIIEncoding().GetString(Data, eAdr.CFG_Description, 12).Trim
            End Get
            Set(ByVal value As String)
                ' Pads to 12 so GetBytes always has 12 characters. "Lab" is sent as "Lab" plus
                ' nine spaces, and a 14-character text loses its last two characters.
                value = value.PadRight(12)
                Call New System.Text.ASCIIEncoding().GetBytes(value, 0, 12, Data, eAdr.CFG_Description)
            End Set
        End Property
        ''' <summary>
        ''' Relais 1 Description
        ''' </summary>
        <Category("Relais")> Public Property Relais1Desc() As String
            Get
                ' Twelve-byte ASCII field with the same padding and trimming as Description.
                Return New System.Text.ASCIIEncoding().GetString(Data, eAdr.CFG_Relais1Desc, 12).Trim
            End Get
            Set(ByVal value As String)
                ' Padding with spaces keeps the getter's Trim result equal to the text that was
                ' set, as long as it has no trailing spaces of its own.
                value = value.PadRight(12)
                Call New System.Text.ASCIIEncoding().GetBytes(value, 0, 12, Data, eAdr.CFG_Relais1Desc)
            End Set
        End Property
        ''' <summary>
        ''' Relais 2 Description
        ''' </summary>
        <Category("Relais")> Public Property Relais2Desc() As String
            Get
                ' Twelve-byte ASCII field, handled like Relais1Desc.
                Return New System.Text.ASCIIEncoding().GetString(Data, eAdr.CFG_Relais2Desc, 12).Trim
            End Get
            Set(ByVal value As String)
                value = value.PadRight(12)
                Call New System.Text.ASCIIEncoding().GetBytes(value, 0, 12, Data, eAdr.CFG_Relais2Desc)
            End Set
        End Property

        ''' <summary>
        ''' Protocoll Mode Standard or User
        ''' </summary>
        ''' <value>eProtocollMode</value>
        ''' <remarks>
        ''' <list>
        ''' <item>[0]:     STANDARD </item>
        ''' <item>[1]:     USER </item>
        ''' </list>
        ''' </remarks>
        <Category("UserProtocol")> Public Property ProtocolMode() As eProtocollMode
            Get
                ' Protocol mode byte cast to eProtocollMode without validation.
                Return CType(Data(eAdr.CFG_ProtocollMode), eProtocollMode)
            End Get
            Set(ByVal value As eProtocollMode)
                Data(eAdr.CFG_ProtocollMode) = CByte(value)
            End Set
        End Property
        ''' <summary>
        ''' Start Char
        ''' </summary>
        <Category("UserProtocol")> Public Property StartChar() As Byte
            Get
                ' Raw character code, stored without checks.
                Return Data(eAdr.CFG_StartChar)
            End Get
            Set(ByVal value As Byte)
                Data(eAdr.CFG_StartChar) = value
            End Set
        End Property
        ''' <summary>
        ''' Stop Char
        ''' </summary>
        <Category("UserProtocol")> Public Property StopChar() As Byte
            Get
                ' Raw character code, stored without checks.
                Return Data(eAdr.CFG_StopChar)
            End Get
            Set(ByVal value As Byte)
                Data(eAdr.CFG_StopChar) = value
            End Set
        End Property
        ''' <summary>
        ''' User Data 1
        ''' </summary>
        ''' <value>eDataSelect</value>
        ''' <remarks>
        ''' <list>
        ''' <item>[0]: Humi
        ''' <item>[1]: Temp
        ''' <item>[2]: Temp°dP
        ''' <item>[3]: COUNT1
        ''' <item>[4]: COUNT2
        ''' <item>[5]: ADC1
        ''' <item>[6]: ADC2
        ''' <item>[7]: TIME
        ''' <item>[11]: HumiF
        ''' </list>
        ''' </remarks>
        ''' <seealso cref="eDataSelect"></seealso>
        <Category("UserProtocol")> Public Property UserData1() As eDataSelect
            Get
                ' Data source byte for the user protocol, using the same codes as the analog
                ' output selectors.
                Return CType(Data(eAdr.CFG_UserData1), eDataSelect)
            End Get
            Set(ByVal value As eDataSelect)
                Data(eAdr.CFG_UserData1) = CByte(value)
            End Set
        End Property
        ''' <summary>
        ''' User Data 2
        ''' </summary>
        ''' <value>eDataSelect</value>
        ''' <remarks>
        ''' <list>
        ''' <item>[0]: Humi
        ''' <item>[1]: Temp
        ''' <item>[2]: Temp°dP
        ''' <item>[3]: COUNT1
        ''' <item>[4]: COUNT2
        ''' <item>[5]: ADC1
        ''' <item>[6]: ADC2
        ''' <item>[7]: TIME
        ''' <item>[11]: HumiF
        ''' </list>
        ''' </remarks>
        ''' <seealso cref="eDataSelect"></seealso>
        <Category("UserProtocol")> Public Property UserData2() As eDataSelect
            Get
                ' Same encoding as UserData1.
                Return CType(Data(eAdr.CFG_UserData2), eDataSelect)
            End Get
            Set(ByVal value As eDataSelect)
                Data(eAdr.CFG_UserData2) = CByte(value)
            End Set
        End Property
        ''' <summary>
        ''' User Data 3
        ''' </summary>
        ''' <value>eDataSelect</value>
        ''' <remarks>
        ''' <list>
        ''' <item>[0]: Humi
        ''' <item>[1]: Temp
        ''' <item>[2]: Temp°dP
        ''' <item>[3]: COUNT1
        ''' <item>[4]: COUNT2
        ''' <item>[5]: ADC1
        ''' <item>[6]: ADC2
        ''' <item>[7]: TIME
        ''' <item>[11]: HumiF
        ''' </list>
        ''' </remarks>
        ''' <seealso cref="eDataSelect"></seealso>
        <Category("UserProtocol")> Public Property UserData3() As eDataSelect
            Get
                ' Same encoding as UserData1.
                Return CType(Data(eAdr.CFG_UserData3), eDataSelect)
            End Get
            Set(ByVal value As eDataSelect)
                Data(eAdr.CFG_UserData3) = CByte(value)
            End Set
        End Property

        ''' <summary>
        ''' File Version
        ''' </summary>
        <Category("Version")> Public Property FileVersion() As String
            Get
                Return m_FileVersion
            End Get
            Set(ByVal Value As String)
                m_FileVersion = Value
            End Set
        End Property
        ''' <summary>
        ''' Enables Protection
        ''' </summary>
        <Category("Status"), XmlIgnore()> Public Property Protection() As Boolean
            Get
                ' Only a byte of exactly 1 counts as enabled; 0 and every other value read as
                ' False.
                If Data(eAdr.PROTECT_ENABLE) = 1 Then Return True Else Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes exactly 1 or 0, so a value set here reads back the same way.
                If value Then Data(eAdr.PROTECT_ENABLE) = 1 Else Data(eAdr.PROTECT_ENABLE) = 0
            End Set
        End Property
        ''' <summary>
        ''' Password
        ''' </summary>
        <Category("Status"), XmlIgnore()> Public Property Password() As String
            Get
                ' The password field is 8 bytes. NUL padding is removed first, so a device-side
                ' image padded with zeros reads as the plain text.
                Dim value As String = New System.Text.ASCIIEncoding().GetString(Data, eAdr.PROTECT_PW, 8).Trim({Chr(0)})
                ' Runs the second, whitespace trim only when the string is non-empty, which also
                ' removes the spaces the setter pads with.
                If value > "" Then value = value.Trim
                Return value
            End Get
            Set(ByVal value As String)
                ' Pads with spaces rather than NUL. After the two trims the getter returns the
                ' same text either way, and longer input is cut to 8 characters.
                value = value.PadRight(8)
                Call New System.Text.ASCIIEncoding().GetBytes(value, 0, 8, Data, eAdr.PROTECT_PW)
            End Set
        End Property
        ''' <summary>
        ''' User Data seperator
        ''' <value> [;] [,] [Blank]</value>
        ''' </summary>
        <Category("UserProtocol")> Public Property UserDataSeparator() As Byte
            Get
                ' Raw character code for the separator that the summary lists as ';', ',' or a
                ' blank.
                Return Data(eAdr.CFG_UserDataSeparator)
            End Get
            Set(ByVal value As Byte)
                Data(eAdr.CFG_UserDataSeparator) = value
            End Set
        End Property
        ''' <summary>
        ''' Query String
        ''' </summary>
        <Category("UserProtocol")> Public Property QueryString() As String
            Get
                ' Four bytes, with only NUL trimmed. Spaces are kept here, unlike the other text
                ' fields.
                Return New System.Text.ASCIIEncoding().GetString(Data, eAdr.CFG_QueryString, 4).Trim(Chr(0))
            End Get
            Set(ByVal value As String)
                ' Pads with Chr(0) to match the getter's trim, so "AB" is stored as 'A', 'B', 0, 0
                ' and reads back as "AB".
                value = value.PadRight(4, Chr(0))
                Call New System.Text.ASCIIEncoding().GetBytes(value, 0, 4, Data, eAdr.CFG_QueryString)
            End Set
        End Property

        ''' <summary>
        ''' Sensor Quality
        ''' </summary>
        <Browsable(False)> Public Property SensorQuality() As IxlaVia.HygroClip.DeviceSensorQuality
            Get
                ' Plain reference, not part of the byte image or of GetData.
                Return m_SensorQuality
            End Get
            Set(ByVal value As IxlaVia.HygroClip.DeviceSensorQuality)
                m_SensorQuality = value
            End Set
        End Property

#End Region

#Region "Read from file"
        Public ReadOnly Property ReadCommand() As String
            Get
                ' Gives "ERD 0;052;155;": start address and length as three-digit decimals for the
                ' whole 155-byte block.
                Return "ERD 0;" & Format(ADDRESS, "000") & ";" & Format(LENGTH, "000") & ";"
            End Get
        End Property
#End Region

#Region "Write to Device"
        ''' <summary>
        ''' Write Command
        ''' </summary>
        <Browsable(False)> Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Floor(155 / 26) = 5, the index of the last data block.
                Dim size As Integer = CInt(Math.Floor(LENGTH / 26))
                ' size + 2 = 7 entries: six data blocks plus one closing command.
                Dim Cmd(size + 1) As String
                Dim i As Integer
                ' Indices 0 to 5 get "EWR", one for each data block that GetData produces.
                For i = 0 To size
                    Cmd(i) = "EWR"
                Next
                ' After the loop, i is size + 1 = 6, the last slot. It pairs with GetData's
                ' closing "5;0;0;" string.
                Cmd(i) = "TST"
                Return Cmd
            End Get
        End Property
#End Region

#Region "Convert Data"
        ''' <summary>
        ''' Convert DataString to Bytes
        ''' </summary>
        ''' <param name="DataString"></param>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            ' Same parsing as in the manufacturing block, but there is no write mode to change
            ' here.
            Try
                Dim values() As String = DataString.Split(";"c)
                ' Requires exactly 156 parts: 155 values plus the empty piece after the final
                ' semicolon.
                If values.Length = LENGTH + 1 Then
                    Dim i As Integer
                    For i = 0 To values.Length - 2
                        ' CByte throws past 255, which leaves the bytes before the bad value
                        ' updated and the rest unchanged.
                        Data(i) = CByte(Val(values(i)))
                    Next
                End If
            Catch ex As Exception
                ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub
        ''' <summary>
        ''' Convert Data to DataString
        ''' </summary>
        ''' <returns>DataString</returns>
        Public Function GetData() As String() Implements IWriteProperty.GetData
            ' Floor(155 / 26) + 1 = 6 is the upper bound, so there are seven entries, matching
            ' WriteCommand's count.
            Dim ret(Math.Floor(LENGTH / 26) + 1) As String
            Try
                Dim n, i As Integer
                ' n runs from 0 to 5, and block n covers array offsets 26 * n onward.
                For n = 0 To Math.Floor(LENGTH / 26)
                    ' The absolute device address is written in four digits, unlike the three
                    ' digits used in DeviceMFG. For n = 5 that gives "0;0182;".
                    ret(n) = "0;" & Format(ADDRESS + (n * 26), "0000") & ";"
                    For i = 0 To 25
                        ' Stops the last block at the end of Data. Blocks 0 to 4 carry 26 bytes
                        ' each, and block 5 carries offsets 130 to 154, 25 bytes, for 155 in
                        ' total.
                        If ((26 * n) + i) >= LENGTH Then Exit For
                        ret(n) &= Format(Data((26 * n) + i), "000") & ";"
                    Next
                Next
                ' After the loop, n is 6, so the closing string goes into the final slot, the one
                ' paired with "TST".
                ret(n) = "5;0;0;"
                Return ret
            Catch ex As Exception
                ExceptionHandling(ex.Message, ex.StackTrace)
                ' On an error, blocks that were not reached are still Nothing and the last one may
                ' be cut short.
                Return ret
            End Try
        End Function
#End Region

    End Class

#End Region

End Class
