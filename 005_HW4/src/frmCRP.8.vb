' Pairs display text with device-setting enum values so combo boxes on the form can list readable
' entries while the code reads back the chosen enum. Each of the four wrapper classes stores the
' text and value passed to its constructor. Each ToString returns that text, which is what a list
' control shows for an item by default.
Imports IxlaVia
Imports JaldaTro


Partial Public Class frmCRP
    Inherits MyBaseForm

#Region "Helper classes for comboboxes"
    Partial Private Class CalculationSourceSelect
        Property Name As String
        ''' <summary>
        ''' Read Value back by casting the selected item to this class; Name only affects what the
        ''' list shows.
        ''' </summary>
        Property Value As CRP.DeviceProperties.eCalculation
        Public Sub New(text As String, val As CRP.DeviceProperties.eCalculation)
            Name = text
            Value = val
        End Sub
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    Private Class OutEndstufeSelect
        Property Name As String
        Property Value As CRP.DeviceProperties.eEndstufe
        Public Sub New(text As String, val As CRP.DeviceProperties.eEndstufe)
            Name = text
            Value = val
        End Sub
        ''' <summary>
        ''' The text is not checked for uniqueness, so two entries can look identical in the list
        ''' yet carry different values.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    Private Class OutDataSelect
        Property Name As String
        Property Value As CRP.DeviceProperties.eDataSelect
        Public Sub New(text As String, val As CRP.DeviceProperties.eDataSelect)
            Name = text
            Value = val
        End Sub
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    Private Class ModbusModeSelect
        Property Name As String
        Property Value As CRP.DeviceProperties.eModbusMode
        Public Sub New(text As String, val As CRP.DeviceProperties.eModbusMode)
            Name = text
            Value = val
        End Sub
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

#End Region
End Class
