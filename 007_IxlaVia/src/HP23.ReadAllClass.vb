' Reads the first 0x200 device bytes in one request and hands slices of the hex reply to the MFG,
' properties and FDA objects. SetData must run before the Set methods. They cut a 128-character
' (64-byte) MFG slice, a 768-character (384-byte) properties slice and a 128-character FDA slice.
Imports System.ComponentModel
Imports System.Drawing
Partial Public Class HP23

    <Serializable(), TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class ReadAllClass
        Implements IReadProperty

#Region "Privat"

        Private m_DataString As String

#End Region


        Public ReadOnly Property ReadCommand() As String
            Get
                Return "HRD 00000200"

            End Get
        End Property

        Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                m_DataString = DataString

                ' Padding to 1024 characters keeps the Substring calls below in range when the
                ' reply is short.
                m_DataString = m_DataString.PadRight(1024, " "c)

            Catch ex As Exception
                Call Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub
        Public Sub SetMFG(ByRef MFGRef As DeviceMFG)
            MFGRef.SetData(m_DataString.Substring(0, &H80))
        End Sub
        Public Sub SetProperties(ByRef PropRef As HP23Properties)
            ' Characters 0x80–0x37F hold device bytes 0x40–0x1BF.
            PropRef.SetData(m_DataString.Substring(&H80, &H300))
        End Sub
        Public Sub SetFDA(ByRef FDARef As DeviceFDAInfo)
            FDARef.SetData(m_DataString.Substring(&H380, &H80))

        End Sub


    End Class


End Class
