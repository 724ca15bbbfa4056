' Moves a fixed 123-byte block starting at address 1698 between a semicolon-separated device reply
' and command text. SetData fills the shared Data array from the reply. GetData splits that array
' into 26-byte chunks, each prefixed with its own start address. WriteCommand has the same number
' of entries, Floor(123/26) + 1 = 5.
Imports System.ComponentModel

Partial Public Class HygroClip
    Partial Public Class DeviceFDAInfo
        Implements IReadProperty, IWriteProperty

#Region "Consts"
        Private Const ADDRESS As Integer = 1698
        Private Const LENGTH As Integer = 123
#End Region

#Region "Var"
#End Region '' Var

#Region "Methodes"
        Public ReadOnly Property ReadCommand() As String
            Get
                ' The "000" format only sets a minimum width, so 1698 and 123 come out as "1698"
                ' and "123".
                Return "ERD 0;" + Format(ADDRESS, "000") + ";" + _
                Format(LENGTH, "000") + ";"
            End Get
        End Property

        <Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                Dim cmds(CInt(Math.Floor(LENGTH / 26))) As String
                Dim i As Integer

                For i = 0 To CInt(Math.Floor(LENGTH / 26))
                    cmds(i) = "EWR"
                Next

                Return cmds
            End Get
        End Property

        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                Dim split() As String = DataString.Split(";"c)
                Dim i As Integer

                ' Stops at Length - 2 to skip the empty item after the trailing semicolon. Val
                ' gives 0 for non-numeric text, while CByte throws outside 0 to 255, which leaves
                ' Data partly filled.
                For i = 0 To split.Length - 2
                    Data(i) = CByte(Val(split(i)))
                Next

                ' A 255 in byte 8 discards the whole reply by resetting every byte of Data to 0.
                If Data(8) = 255 Then
                    For i = 0 To Data.Length - 1
                        Data(i) = 0
                    Next
                End If
            Catch ex As System.Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub

        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim s(CInt(Math.Floor(LENGTH / 26))) As String
            Dim offset As Int32

            Try
                For i As Integer = 0 To CInt(Math.Floor(LENGTH / 26))

                    ' Chunk i starts at 1698 + 26·i, giving 1698, 1724, 1750, 1776 and 1802.
                    s(i) = "0;" + Format(ADDRESS + i * 26, "0000") + ";"

                    For offset = 0 To 25
                        ' The last chunk ends at byte 122, so it holds 123 - 104 = 19 values
                        ' instead of 26.
                        If (26 * i + offset >= LENGTH) Then
                            Exit For
                        End If
                        s(i) += Format(Data(26 * i + offset), "000") + ";"
                    Next

                Next
                Return s
            Catch ex As System.Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
                ' The partly built array is still returned, with unfilled slots left as Nothing.
                Return s
            End Try
        End Function
#End Region '' Methodes

    End Class
End Class
