' Builds the choices the form offers for device outputs and settings, pairing display text with
' PF4.DeviceProperties enum values or bytes. GetOutSelectList reads flags from Device.MFG and
' Device.Properties to decide which data sources appear. It returns them as OutSelect items in a
' fixed order. The nested classes hold a name and a value set once in their constructors and
' exposed through read-only Name and Value properties. Option Strict On forces the explicit CByte
' conversions in the ByteValue properties.
Option Strict On

Imports System.Math
Imports CSharpClasses
Imports HW4

Imports IxlaVia


Partial Public Class frmPF4
    Inherits MyBaseForm

    ''' <summary>
    ''' Builds a new list on every call, so the result reflects the device flags at that moment.
    ''' Unused is always first, and the other entries depend on the device. For example, DeviceType
    ''' 40 with Pt100Enable gives Unused, DiffPressure, PT100. DeviceType 70 with HC2Enable set and
    ''' ADCEnable off gives Unused, Humi, Temp, Calc.
    ''' </summary>
    Private Function GetOutSelectList() As List(Of OutSelect)
        Dim a As New List(Of OutSelect)
        a.Add(New OutSelect(LNG("$100Disabled"), PF4.DeviceProperties.eDataSelect.Unused))
        ' DiffPressure is offered only when DeviceType is below 60.
        If Device.MFG.DeviceType < 60 Then
            a.Add(New OutSelect(LNG("$300Druck"), PF4.DeviceProperties.eDataSelect.DiffPressure))
        End If
        ' VB's And evaluates both operands. When PT100 is enabled on a type below 60, the HC2
        ' branch is skipped even if HC2Enable is set. For a type of 60 or more, the PT100 flag is
        ' ignored and HC2Enable is checked instead.
        If Device.MFG.Pt100Enable And Device.MFG.DeviceType < 60 Then
            a.Add(New OutSelect(LNG("$330PT100"), PF4.DeviceProperties.eDataSelect.PT100))
        ElseIf Device.MFG.HC2Enable Then
            ' With ADCEnable set, the analog input replaces the humidity, temperature and
            ' calculated-value entries rather than being added alongside them.
            If Device.Properties.ADCEnable Then
                a.Add(New OutSelect(LNG("$360AnalogIn"), PF4.DeviceProperties.eDataSelect.AnalogInput))
            Else
                a.Add(New OutSelect(LNG("$155Feuchte"), PF4.DeviceProperties.eDataSelect.Humi))
                a.Add(New OutSelect(LNG("$156Temperatur"), PF4.DeviceProperties.eDataSelect.Temp))
                a.Add(New OutSelect(LNG("$157BerechneterWert"), PF4.DeviceProperties.eDataSelect.Calc))
            End If
        End If
        ' If neither the PT100 nor the HC2 branch applies, the list holds only Unused, plus
        ' DiffPressure for types below 60.
        Return a
    End Function

    ''' <summary>
    ''' Pairs a display name with an eUnit value. Both are set in the constructor and nothing here
    ''' reassigns them.
    ''' </summary>
    Private Class Unit
        '-------------------------------------------------------------------------------
        '   Private Unit Class
        '   Only used in a List for Units 
        '-------------------------------------------------------------------------------

        Private myName As String
        Private myValue As PF4.DeviceProperties.eUnit

        Public Sub New(Name As String, Value As PF4.DeviceProperties.eUnit)
            myName = Name
            myValue = Value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As PF4.DeviceProperties.eUnit
            Get
                Return myValue
            End Get
        End Property

        ''' <summary>
        ''' Converts the enum's underlying value with CByte, which throws OverflowException if that
        ''' value lies outside 0 to 255.
        ''' </summary>
        Public ReadOnly Property ByteValue() As Byte
            Get
                Return CByte(myValue)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same shape as Unit but for ePressureUnit values, with its own ByteValue conversion under the
    ''' same 0 to 255 limit.
    ''' </summary>
    Private Class PressureUnit
        '-------------------------------------------------------------------------------
        '   Private PressureUnit Class
        '   Only used in a List for PressureUnits
        '-------------------------------------------------------------------------------

        Private myName As String
        Private myValue As PF4.DeviceProperties.ePressureUnit

        Public Sub New(Name As String, Value As PF4.DeviceProperties.ePressureUnit)
            myName = Name
            myValue = Value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As PF4.DeviceProperties.ePressureUnit
            Get
                Return myValue
            End Get
        End Property

        Public ReadOnly Property ByteValue() As Byte
            Get
                Return CByte(myValue)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Element type of the list GetOutSelectList returns. Unlike Unit, it has no ByteValue, so
    ''' callers read the eDataSelect Value directly.
    ''' </summary>
    Private Class OutSelect
        '-------------------------------------------------------------------------------
        '   Private OutSelect Class
        '
        '   Only used in a List for OutSelect
        '-------------------------------------------------------------------------------

        Private myName As String
        Private myValue As PF4.DeviceProperties.eDataSelect

        Public Sub New(Name As String, Value As PF4.DeviceProperties.eDataSelect)
            myName = Name
            myValue = Value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As PF4.DeviceProperties.eDataSelect
            Get
                Return myValue
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Pairs a name with an eBacklight value, both fixed at construction and readable only through
    ''' the properties below.
    ''' </summary>
    Private Class BackLightMode
        '-------------------------------------------------------------------------------
        '   Private BackLightMode Class
        '
        '   Only used in a List for Backlight
        '-------------------------------------------------------------------------------

        Private myName As String
        Private myValue As PF4.DeviceProperties.eBacklight

        Public Sub New(Name As String, Value As PF4.DeviceProperties.eBacklight)
            myName = Name
            myValue = Value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As PF4.DeviceProperties.eBacklight
            Get
                Return myValue
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Holds a raw Byte rather than an enum, so Value is already the byte and no conversion
    ''' property is needed.
    ''' </summary>
    Private Class ByteClass
        '-------------------------------------------------------------------------------
        '   Private Byte Class
        '
        '   Only used in a List of byte values
        '-------------------------------------------------------------------------------

        Private myName As String
        Private myValue As Byte

        Public Sub New(Name As String, Value As Byte)
            myName = Name
            myValue = Value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As Byte
            Get
                Return myValue
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Pairs a name with an eEndstufe value, both fixed at construction and exposed read-only.
    ''' </summary>
    Private Class Endstufe
        '-------------------------------------------------------------------------------
        '   Private Endstufe Class
        '
        '   Only used in a List for Endstufen
        '-------------------------------------------------------------------------------

        Private myName As String
        Private myValue As PF4.DeviceProperties.eEndstufe

        Public Sub New(Name As String, Value As PF4.DeviceProperties.eEndstufe)
            myName = Name
            myValue = Value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As PF4.DeviceProperties.eEndstufe
            Get
                Return myValue
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Pairs a name with an eCalculation value, both fixed at construction and exposed read-only.
    ''' </summary>
    Private Class Calc
        '-------------------------------------------------------------------------------
        '   Private Calc Class
        '
        '   Only used in a List for Calculations
        '-------------------------------------------------------------------------------

        Private myName As String
        Private myValue As PF4.DeviceProperties.eCalculation

        Public Sub New(Name As String, Value As PF4.DeviceProperties.eCalculation)
            myName = Name
            myValue = Value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As PF4.DeviceProperties.eCalculation
            Get
                Return myValue
            End Get
        End Property
    End Class

End Class
