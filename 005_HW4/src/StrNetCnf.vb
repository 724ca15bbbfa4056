''' <summary>
''' Value type of three string and two integer fields; assignment copies every field.
''' </summary>
Public Structure StrNetCnf
    Public sUnitSnr As String
    Public iunitProbNr As Integer
    Public sUnitName As String
    Public imeIndex As Integer
    Public meAdress As String
End Structure
