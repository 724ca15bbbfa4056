' Stand-in for the OPC server toolkit that the project imports as NDI.SLIKDA.Interop (not to be had
' here): the server's tag list. Each tag keeps its name, access rights, value, quality and time
' stamp as the program sets them (Add, SetVQT), so that read and write requests can be answered.

Namespace NDI.SLIKDA.Interop

    ''' <summary>
    ''' One tag of the server's address space.
    ''' </summary>
    Public Interface ISLIKTag
        ReadOnly Property Name As String
        ''' <summary>1 readable, 2 writable, 3 both.</summary>
        ReadOnly Property AccessPermissions As Integer
        ReadOnly Property Value As Object
        ReadOnly Property Quality As Short
        ReadOnly Property Timestamp As Date
        ''' <summary>Sets value, quality and time stamp at once; Date.MinValue stamps the current time.</summary>
        Sub SetVQT(ByVal Value As Object, ByVal Quality As Short, ByVal Timestamp As Date)
    End Interface

    ''' <summary>
    ''' The tags of a server, found by name.
    ''' </summary>
    Public Interface ISLIKTags
        ReadOnly Property Count As Integer
        Default ReadOnly Property Item(ByVal Name As String) As ISLIKTag
        Function Add(ByVal Name As String, ByVal AccessPermissions As Integer, ByVal Value As Object, ByVal Quality As Short, ByVal Timestamp As Date, ByVal Properties As Object) As ISLIKTag
        Sub Remove(ByVal Name As String)
    End Interface

    Friend Class SLIKTag
        Implements ISLIKTag

        Private ReadOnly _Name As String
        Private ReadOnly _AccessPermissions As Integer
        Private _Value As Object
        Private _Quality As Short
        Private _Timestamp As Date

        Friend Sub New(ByVal Name As String, ByVal AccessPermissions As Integer)
            _Name = Name
            _AccessPermissions = AccessPermissions
        End Sub

        Public ReadOnly Property Name As String Implements ISLIKTag.Name
            Get
                Return _Name
            End Get
        End Property

        Public ReadOnly Property AccessPermissions As Integer Implements ISLIKTag.AccessPermissions
            Get
                Return _AccessPermissions
            End Get
        End Property

        Public ReadOnly Property Value As Object Implements ISLIKTag.Value
            Get
                Return _Value
            End Get
        End Property

        Public ReadOnly Property Quality As Short Implements ISLIKTag.Quality
            Get
                Return _Quality
            End Get
        End Property

        Public ReadOnly Property Timestamp As Date Implements ISLIKTag.Timestamp
            Get
                Return _Timestamp
            End Get
        End Property

        Public Sub SetVQT(ByVal Value As Object, ByVal Quality As Short, ByVal Timestamp As Date) Implements ISLIKTag.SetVQT
            SyncLock Me
                _Value = Value
                _Quality = Quality
                _Timestamp = If(Timestamp = Date.MinValue, Date.Now, Timestamp)
            End SyncLock
        End Sub
    End Class

    Friend Class SLIKTags
        Implements ISLIKTags

        Private ReadOnly _Tags As New Dictionary(Of String, SLIKTag)(StringComparer.OrdinalIgnoreCase)

        Public ReadOnly Property Count As Integer Implements ISLIKTags.Count
            Get
                SyncLock _Tags
                    Return _Tags.Count
                End SyncLock
            End Get
        End Property

        ''' <summary>
        ''' The tag of that name; an unknown name throws KeyNotFoundException.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Name As String) As ISLIKTag Implements ISLIKTags.Item
            Get
                SyncLock _Tags
                    Return _Tags(Name)
                End SyncLock
            End Get
        End Property

        ''' <summary>
        ''' Adds a tag, or gives the one of that name that is already there, and sets its value.
        ''' Properties (further item properties) are not kept.
        ''' </summary>
        Public Function Add(ByVal Name As String, ByVal AccessPermissions As Integer, ByVal Value As Object, ByVal Quality As Short, ByVal Timestamp As Date, ByVal Properties As Object) As ISLIKTag Implements ISLIKTags.Add
            Dim tag As SLIKTag = Nothing
            SyncLock _Tags
                If Not _Tags.TryGetValue(Name, tag) Then
                    tag = New SLIKTag(Name, AccessPermissions)
                    _Tags.Add(Name, tag)
                End If
            End SyncLock
            tag.SetVQT(Value, Quality, Timestamp)
            Return tag
        End Function

        Public Sub Remove(ByVal Name As String) Implements ISLIKTags.Remove
            SyncLock _Tags
                _Tags.Remove(Name)
            End SyncLock
        End Sub

        Friend Function Find(ByVal Name As String) As SLIKTag
            Dim tag As SLIKTag = Nothing
            SyncLock _Tags
                _Tags.TryGetValue(Name, tag)
            End SyncLock
            Return tag
        End Function
    End Class

End Namespace
