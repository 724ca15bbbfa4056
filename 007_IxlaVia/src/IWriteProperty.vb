''' <summary>
''' Implementers expose a write command and their data, each as a string array.
''' </summary>
Public Interface IWriteProperty
    ReadOnly Property WriteCommand() As String()
    Function GetData() As String()
End Interface
