' Holds one device test request for ITestCommand: the chosen eTest, a parameter string, the result
' strings and the delay the caller should allow for that test. Test and TestNumber read and write
' the same field, one typed as eTest for the property grid and one as an Integer for the
' interface.
Imports System.ComponentModel

Partial Public Class HP23

    Public Class DeviceTest
        Implements ITestCommand

        <Browsable(False)> _
        Public ReadOnly Property TestDelay() As Integer Implements ITestCommand.TestDelay
            Get
                ' Each later check overrides the default of 400, so only four tests differ: Reset
                ' gets 0, RebuildTextIndex 1000, StromMessen 3000 and EraseEeprom 4000.
                TestDelay = 400
                If m_TestNumber = eTest.Reset Then TestDelay = 0
                If m_TestNumber = eTest.EraseEeprom Then TestDelay = 4000
                If m_TestNumber = eTest.StromMessen Then TestDelay = 3000
                If m_TestNumber = eTest.RebuildTextIndex Then TestDelay = 1000
            End Get
        End Property

        ''' <summary>
        ''' Members are the numbers passed on as TestNumber; no member uses the numbers from
        ''' &amp;H21 to &amp;H27.
        ''' </summary>
        Public Enum eTest

            Reset = &H1I
            EraseEeprom = &H2I
            ReadADCCounts = &H3I
            ReadADCmV = &H4I
            SetKey = &H5I
            ReadADC8Bit = &H6I
            ReadPort5 = &H7I
            TestMode = &H8I
            Probe1VDD = &H9I
            Probe1VCC = &HAI
            Probe2VDD = &HBI
            Probe2VCC = &HCI
            Backlight = &HDI
            AkkuCharge = &HEI
            SetWriteProtection = &HFI
            Beep = &H10I
            StromMessen = &H11I
            SoftwareInit = &H12I
            Kontrast = &H13I
            ClearBatch = &H14I
            RebuildTextIndex = &H15I
            RTCReadControl = &H16I
            RTCWriteControl = &H17I
            SetDAC1 = &H18I
            SetDAC2 = &H19I
            SetDAC3 = &H1AI
            SetDAC4 = &H1BI
            SetEndstufe = &H1CI
            SetRelais1 = &H1DI
            SetRelais2 = &H1EI
            SetRelais3 = &H1FI
            SetRelais4 = &H20I
            ParseFormula1 = &H28I
            ParseFormula2 = &H29I
        End Enum

        Private m_TestNumber As eTest
        Private m_Parameter As String
        Private m_TestResult() As String

        Public Property Test() As eTest
            Get
                Return m_TestNumber
            End Get
            Set(ByVal value As eTest)
                m_TestNumber = value
            End Set
        End Property

        <Browsable(False)> _
        Public Property TestNumber() As Integer Implements ITestCommand.TestNumber
            Get
                Return CInt(m_TestNumber)
            End Get
            Set(ByVal value As Integer)
                ' Accepts any integer, including one with no eTest member, and stores it
                ' unchanged.
                m_TestNumber = CType(value, eTest)
            End Set
        End Property
        Public Property Parameter() As String Implements ITestCommand.Parameter
            Get
                Return m_Parameter
            End Get
            Set(ByVal value As String)
                m_Parameter = value
            End Set
        End Property
        Public Property Result() As String() Implements ITestCommand.Result
            Get
                Return m_TestResult
            End Get
            Set(ByVal value As String())
                m_TestResult = value
            End Set
        End Property

    End Class

End Class
