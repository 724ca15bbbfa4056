Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Drawing
Imports IxlaVia.Communication


Partial Public Class HP23

    ''' <summary>
    ''' Local copy of the 80-byte block at &amp;H2E0: four 20-byte PortAdjustData records, one
    ''' per analog output, at 0, 20, 40 and 60. DACNumber, Endstufe and the two measured values
    ''' are calibration inputs only and are never written to the device.
    ''' </summary>
    <Serializable(), _
    TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class HF8PortAdjust
        Implements IReadProperty
        Implements IWriteProperty
#Region "privat"
        ''' <summary>
        ''' Start address of the block. GetData writes it as four hex digits in front of each
        ''' payload. In slave mode it adds 52 per chunk, so the two chunks start at &amp;H2E0 and
        ''' &amp;H314 (736 + 52 = 788).
        ''' </summary>
        Protected Const ADDRESS As Integer = &H2E0
        ''' <summary>
        ''' Block size in bytes, four records of 20. It sets the 160 hex characters SetData parses
        ''' and the slave chunk bound Floor(80/52) = 1. Changing it means the record offsets in
        ''' SetData and GetData must change too.
        ''' </summary>
        Protected Const LENGTH As Integer = 80

        ''' <summary>
        ''' WriteCommand and GetData both branch on this flag. It has to keep the same value across
        ''' that pair of calls, otherwise the command array and the data array come out with
        ''' different lengths.
        ''' </summary>
        Private m_SlaveMode As Boolean

        ''' <summary>
        ''' Created in New and never replaced by SetData, which copies bytes into the existing
        ''' objects. If Nothing is assigned through an OutputN property, the calls into that record
        ''' fail: SetData reports the error through its catch, and GetData lets the exception leave
        ''' the method.
        ''' </summary>
        Private m_Output1 As PortAdjustData
        Private m_Output2 As PortAdjustData
        Private m_Output3 As PortAdjustData
        Private m_Output4 As PortAdjustData

        ''' <summary>
        ''' Index of the record the calibration methods work on: 0 for Output1 up to 3 for Output4.
        ''' The four getters and setters and CalcDACAdjust each select by comparing against these
        ''' four values.
        ''' </summary>
        Private m_DACNummer As Integer
        ''' <summary>
        ''' Uses HP23Properties.eEndstufe. Its fifth value (Endstufe4_20mA) matches none of the
        ''' branches below, so the getters return 0 and the setters change nothing.
        ''' </summary>
        Private m_Endstufe As HP23Properties.eEndstufe
        ''' <summary>
        ''' Readings taken while the output runs at the current low and high counts, in the unit of
        ''' the selected stage. CalcDACAdjust divides the count span by their difference, so their
        ''' order and their unit decide the sign and size of the step.
        ''' </summary>
        Private m_MesswertUnten As Single
        Private m_MesswertOben As Single

#End Region


#Region "Public Properties"
        ''' <summary>
        ''' XmlIgnore leaves this flag out of saved settings, so a deserialized object starts in
        ''' normal mode, the Boolean default False.
        ''' </summary>
        <Category("Write-Settings")> _
        <XmlIgnore()> _
        Public Property SlaveMode() As Boolean
            Get
                Return m_SlaveMode
            End Get
            Set(ByVal Value As Boolean)
                m_SlaveMode = Value

            End Set
        End Property

        ''' <summary>
        ''' Returns the record object itself rather than a copy. Edits made through it change the
        ''' bytes the next GetData sends, with no separate commit step.
        ''' </summary>
        Public Property Output1() As PortAdjustData
            Get
                Return m_Output1
            End Get
            Set(ByVal Value As PortAdjustData)
                m_Output1 = Value
            End Set
        End Property
        Public Property Output2() As PortAdjustData
            Get
                Return m_Output2
            End Get
            Set(ByVal Value As PortAdjustData)
                m_Output2 = Value
            End Set
        End Property
        Public Property Output3() As PortAdjustData
            Get
                Return m_Output3
            End Get
            Set(ByVal Value As PortAdjustData)
                m_Output3 = Value
            End Set
        End Property
        Public Property Output4() As PortAdjustData
            Get
                Return m_Output4
            End Get
            Set(ByVal Value As PortAdjustData)
                m_Output4 = Value
            End Set
        End Property

        ''' <summary>
        ''' &amp;H2E0 with length 80 (&amp;H50).
        ''' </summary>
        Public ReadOnly Property ReadCommand() As String
            Get
                Return "HRD 02E00050"
            End Get
        End Property

        ''' <summary>
        ''' Slave mode: Floor(80/52) = 1 gives two HWR chunks (52 and 28 bytes) and a TST. This
        ''' matches the three GetData entries.
        ''' </summary>
        <Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' Normal mode: one HWR carrying the whole block in a single payload, then TST with
                ' the parameter GetData puts last.
                Dim myCommand(1) As String
                If Not SlaveMode Then
                    myCommand(0) = "HWR"
                    myCommand(1) = "TST"
                Else
                    ReDim myCommand(CInt(Math.Floor(LENGTH / 52) + 1))
                    Dim i As Integer
                    ' Loop bound Floor(80/52) = 1, so HWR goes into entries 0 and 1, one per
                    ' 52-byte chunk.
                    For i = 0 To CInt(Math.Floor(LENGTH / 52))
                        myCommand(i) = "HWR"
                    Next
                    ' After the loop i is one past the last HWR index, here 2. That is the slot
                    ' kept for TST, and it lines up with the "18;" entry GetData puts at the end.
                    myCommand(i) = "TST"
                End If
                Return myCommand
            End Get
        End Property

#End Region

#Region "Public Methodes"
        ''' <summary>
        ''' Needs 160 hex characters. The byte array is temporary; the four records keep the
        ''' state.
        ''' </summary>
        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Dim i As Integer
            Dim Data(LENGTH - 1) As Byte
            Try

                ' The "&H0" prefix makes Val read each pair as hex, so "FF" becomes 255. A pair
                ' that is not hex makes Val stop at the first bad digit and give a smaller value
                ' instead of an error. A string shorter than 160 characters makes Substring throw
                ' inside the loop.
                For i = 0 To LENGTH - 1
                    Data(i) = CByte(Val("&H0" & DataString.Substring(i * 2, 2)))
                Next

                ' Records are filled only after every byte has parsed. If Substring throws, the
                ' catch runs before any record is touched, and all four records keep their
                ' previous bytes.
                m_Output1.SetData(Data, 0 * 20)
                m_Output2.SetData(Data, 1 * 20)
                m_Output3.SetData(Data, 2 * 20)
                m_Output4.SetData(Data, 3 * 20)

            Catch ex As Exception
                Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub

        ''' <summary>
        ''' Rebuilds the bytes from the four records on every call. The final entry "18;" is the
        ''' parameter for the closing TST.
        ''' </summary>
        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim i As Integer
            Dim Data(LENGTH - 1) As Byte
            Dim myCommand(1) As String
            ' The buffer starts as 80 zero bytes and each record overwrites its own 20, so every
            ' byte sent comes from the records. The order does not matter, because the slices do
            ' not overlap.
            m_Output1.GetData(Data, 0 * 20)
            m_Output2.GetData(Data, 1 * 20)
            m_Output3.GetData(Data, 2 * 20)
            m_Output4.GetData(Data, 3 * 20)

            If Not SlaveMode Then
                ' Normal mode gives "02E0" followed by 160 hex digits, 164 characters in a single
                ' entry. The second entry is then overwritten with the TST parameter.
                myCommand(0) = Format(ADDRESS, "X4")
                For i = 0 To LENGTH - 1
                    myCommand(0) += Format$(Data(i), "X2")
                Next
            Else
                ReDim myCommand(CInt(Math.Floor(LENGTH / 52) + 1))
                Dim j As Integer
                For i = 0 To CInt(Math.Floor(LENGTH / 52))
                    ' Chunk i starts at &H2E0 + 52*i: entry 0 is "02E0" with bytes 0–51, and entry
                    ' 1 is "0314" with bytes 52–79.
                    myCommand(i) = Format$(ADDRESS + i * 52, "X4")
                    For j = 0 To 51
                        ' Stops the last chunk at the end of the block, so it carries 28 bytes
                        ' instead of 52 and never reads past Data.
                        If 52 * i + j >= LENGTH Then Exit For

                        myCommand(i) += Format$(Data(52 * i + j), "X2")
                    Next
                Next
            End If

            myCommand(myCommand.Length - 1) = "18;"

            Return myCommand
        End Function
#End Region

#Region "Public Properties"
        ''' <summary>
        ''' Only 0–3 select a record. The setter stores any Integer without a check, and the effect
        ''' of other values shows up later in the calibration methods.
        ''' </summary>
        <Category("Adjust")> _
        Public Property DACNumber() As Integer
            Get
                Return m_DACNummer
            End Get
            Set(ByVal value As Integer)
                m_DACNummer = value
            End Set
        End Property
        ''' <summary>
        ''' Its numeric value also indexes the range-end table in CalcDACAdjust. The order of
        ''' HP23Properties.eEndstufe and the order of that table must therefore stay the same.
        ''' </summary>
        <Category("Adjust")> _
        Public Property Endstufe() As HP23Properties.eEndstufe
            Get
                Return m_Endstufe
            End Get
            Set(ByVal value As HP23Properties.eEndstufe)
                m_Endstufe = value
            End Set
        End Property

        ''' <summary>
        ''' Set both readings before calling CalcDACAdjust; neither is range-checked. Equal readings
        ''' make its division give Infinity or NaN. A range check, or the conversion exception this
        ''' causes, then turns the result into False.
        ''' </summary>
        <Category("Adjust")> _
        Public Property MesswertUnten() As Single
            Get
                Return m_MesswertUnten
            End Get
            Set(ByVal value As Single)
                m_MesswertUnten = value
            End Set
        End Property
        <Category("Adjust")> _
        Public Property MesswertOben() As Single
            Get
                Return m_MesswertOben
            End Get
            Set(ByVal value As Single)
                m_MesswertOben = value
            End Set
        End Property

        ''' <summary>
        ''' DACNumber 0–3 picks the output. With any other number myData stays Nothing, and
        ''' reading a field throws NullReferenceException.
        ''' </summary>
        Public Function GetLowValue() As Integer
            Dim myData As PortAdjustData

            If m_DACNummer = 0 Then myData = m_Output1
            If m_DACNummer = 1 Then myData = m_Output2
            If m_DACNummer = 2 Then myData = m_Output3
            If m_DACNummer = 3 Then myData = m_Output4

            ' The selected UInt16 count widens to Integer, so the result lies in 0–65535 and can
            ' go straight into the Single arithmetic in CalcDACAdjust.
            If m_Endstufe = HP23Properties.eEndstufe.Endstufe0_1V Then GetLowValue = myData.U0_1V_Low
            If m_Endstufe = HP23Properties.eEndstufe.Endstufe0_5V Then GetLowValue = myData.U0_5V_Low
            If m_Endstufe = HP23Properties.eEndstufe.Endstufe0_10V Then GetLowValue = myData.U0_10V_Low
            If m_Endstufe = HP23Properties.eEndstufe.Endstufe0_20mA Then GetLowValue = myData.U0_20mA_Low

        End Function

        ''' <summary>
        ''' Same record and stage selection as GetLowValue, returning the High count of the pair.
        ''' CalcDACAdjust reads both before it computes the step.
        ''' </summary>
        Public Function GetHighValue() As Integer
            Dim myData As PortAdjustData

            If m_DACNummer = 0 Then myData = m_Output1
            If m_DACNummer = 1 Then myData = m_Output2
            If m_DACNummer = 2 Then myData = m_Output3
            If m_DACNummer = 3 Then myData = m_Output4

            If m_Endstufe = HP23Properties.eEndstufe.Endstufe0_1V Then GetHighValue = myData.U0_1V_High
            If m_Endstufe = HP23Properties.eEndstufe.Endstufe0_5V Then GetHighValue = myData.U0_5V_High
            If m_Endstufe = HP23Properties.eEndstufe.Endstufe0_10V Then GetHighValue = myData.U0_10V_High
            If m_Endstufe = HP23Properties.eEndstufe.Endstufe0_20mA Then GetHighValue = myData.U0_20mA_High

        End Function

        ''' <summary>
        ''' CUShort throws outside 0–65535. The records are objects, so the write-back below
        ''' stores the same instance.
        ''' </summary>
        Public Sub SetLowValue(ByVal lowValue As Integer)
            ' An index outside 0–3 leaves myData as Nothing. The stage assignment below then
            ' throws NullReferenceException for any of the four stages it handles.
            Dim myData As PortAdjustData

            If m_DACNummer = 0 Then myData = m_Output1
            If m_DACNummer = 1 Then myData = m_Output2
            If m_DACNummer = 2 Then myData = m_Output3
            If m_DACNummer = 3 Then myData = m_Output4

            ' Only the count of the selected stage changes. The other seven counts, LoadFactor and
            ' LoadADCMax of the record keep their bytes.
            If m_Endstufe = HP23Properties.eEndstufe.Endstufe0_1V Then myData.U0_1V_Low = CUShort(lowValue)
            If m_Endstufe = HP23Properties.eEndstufe.Endstufe0_5V Then myData.U0_5V_Low = CUShort(lowValue)
            If m_Endstufe = HP23Properties.eEndstufe.Endstufe0_10V Then myData.U0_10V_Low = CUShort(lowValue)
            If m_Endstufe = HP23Properties.eEndstufe.Endstufe0_20mA Then myData.U0_20mA_Low = CUShort(lowValue)

            If m_DACNummer = 0 Then m_Output1 = myData
            If m_DACNummer = 1 Then m_Output2 = myData
            If m_DACNummer = 2 Then m_Output3 = myData
            If m_DACNummer = 3 Then m_Output4 = myData

        End Sub

        ''' <summary>
        ''' Same pattern as SetLowValue for the High count. CalcDACAdjust calls it after
        ''' SetLowValue, so the low count is written first.
        ''' </summary>
        Public Sub SetHighValue(ByVal highValue As Integer)
            Dim myData As PortAdjustData

            If m_DACNummer = 0 Then myData = m_Output1
            If m_DACNummer = 1 Then myData = m_Output2
            If m_DACNummer = 2 Then myData = m_Output3
            If m_DACNummer = 3 Then myData = m_Output4

            If m_Endstufe = HP23Properties.eEndstufe.Endstufe0_1V Then myData.U0_1V_High = CUShort(highValue)
            If m_Endstufe = HP23Properties.eEndstufe.Endstufe0_5V Then myData.U0_5V_High = CUShort(highValue)
            If m_Endstufe = HP23Properties.eEndstufe.Endstufe0_10V Then myData.U0_10V_High = CUShort(highValue)
            If m_Endstufe = HP23Properties.eEndstufe.Endstufe0_20mA Then myData.U0_20mA_High = CUShort(highValue)

            If m_DACNummer = 0 Then m_Output1 = myData
            If m_DACNummer = 1 Then m_Output2 = myData
            If m_DACNummer = 2 Then m_Output3 = myData
            If m_DACNummer = 3 Then m_Output4 = myData
        End Sub
        ''' <summary>
        ''' CType to Short throws outside -32768 to 32767.
        ''' </summary>
        Public Sub SetLoadFactor(ByVal value As Integer)
            ' Selects the record the same way as the other setters. LoadFactor, however, is one
            ' value per record and does not depend on Endstufe.
            Dim myData As PortAdjustData

            If m_DACNummer = 0 Then myData = m_Output1
            If m_DACNummer = 1 Then myData = m_Output2
            If m_DACNummer = 2 Then myData = m_Output3
            If m_DACNummer = 3 Then myData = m_Output4

            myData.LoadFactor = CType(value, Short)

            If m_DACNummer = 0 Then m_Output1 = myData
            If m_DACNummer = 1 Then m_Output2 = myData
            If m_DACNummer = 2 Then m_Output3 = myData
            If m_DACNummer = 3 Then m_Output4 = myData
        End Sub
        ''' <summary>
        ''' Two measurements taken at the current low and high counts give counts per measured
        ''' unit. That step extends the counts to 0 and to the range end: 1000, 5000, 10000 or
        ''' 20000 by Endstufe.
        ''' </summary>
        Public Function CalcDACAdjust() As Boolean
            Dim newStep As Single
            Dim myLowVal As Single
            Dim myHighVal As Single
            ' All four entries are 0, so for every stage the low count is extended to where the
            ' measured value would be 0.
            Dim MesswertLow(3) As Single
            ' Indexed by CInt(m_Endstufe) in stage order: 0–1 V, 0–5 V, 0–10 V, 0–20 mA.
            Dim MesswertHigh() As Single =
                {1000, '1uA*R(50k)=50mV, 400mV=0,2mA*R(2k)
                5000, '0,1-10V
                10000,
                20000}


            Try
                CalcDACAdjust = True
                ' Counts are read for the current DACNumber and Endstufe, the same pair the Set
                ' calls at the end write back to.
                myLowVal = GetLowValue
                myHighVal = GetHighValue

                ' Example for 0–10 V: counts 1000 and 9000, measured 1000 and 9000, give step
                ' 1. High becomes 9000 + 1*(10000-9000) = 10000, and low becomes 1000 -
                ' 1*(1000-0) = 0.
                newStep = CSng((myHighVal - myLowVal) / (MesswertOben - MesswertUnten))
                myHighVal = myHighVal + newStep * (MesswertHigh(CInt(m_Endstufe)) - MesswertOben)
                myLowVal = myLowVal - newStep * (MesswertUnten - MesswertLow(CInt(m_Endstufe)))

                ' A high count over 65535 or a negative low count returns False and stores
                ' nothing.
                If myHighVal > 65535 Then CalcDACAdjust = False
                ' Second example on 0–10 V: counts 1000 and 9000 measured as 2000 and 9000 give a
                ' step of 8000/7000 ≈ 1.143. Then low = 1000 − 1.143 × 2000 ≈ −1286, which fails
                ' this check and gives False.
                If myLowVal < 0 Then CalcDACAdjust = False


                ' CInt rounds each Single to the nearest whole count before the setters convert it
                ' with CUShort.
                If CalcDACAdjust Then


                    SetLowValue(CInt(myLowVal))
                    SetHighValue(CInt(myHighVal))
                End If

            Catch oex As OverflowException
                ' Any exception, including an Endstufe past the four table entries, returns
                ' False with nothing stored.
                CalcDACAdjust = False
            Catch ex As Exception
                CalcDACAdjust = False
            End Try
        End Function

        ''' <summary>
        ''' Four zeroed output records.
        ''' </summary>
        Public Sub New()
            ' The records must exist before SetData or GetData run, because both call into them
            ' without a Nothing check.
            MyBase.New()
            m_Output1 = New PortAdjustData
            m_Output2 = New PortAdjustData
            m_Output3 = New PortAdjustData
            m_Output4 = New PortAdjustData
        End Sub
#End Region

#Region "Enum"
        ''' <summary>
        ''' The same four stages, in the same order, as the first four values of
        ''' HP23Properties.eEndstufe.
        ''' </summary>
        Public Enum eEndstufe
            Endstufe0_1V
            Endstufe0_5V
            Endstufe0_10V
            Endstufe0_20mA
        End Enum

#End Region


    End Class


End Class
