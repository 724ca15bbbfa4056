''' <summary>
''' Implementers accept incoming data as a string, passed ByRef to SetData.
''' </summary>
Public Interface IReadProperty
    Sub SetData(ByRef DataString As String)
End Interface
