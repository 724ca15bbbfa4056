' Stand-in for the OPC server toolkit that the project imports as NDI.SLIKDA.Interop (not to be had
' here: an ActiveX control that makes the program an OPC DA server for DCOM clients). This plain
' control keeps the server's identity, registration and tag list (SLIKTags). OPC clients reach it
' through ClientRead and ClientWrite, which raise OnRead and OnWrite with the requested tags as the
' real server does for a DCOM request, so that the program's handlers answer them. No DCOM.

Imports Microsoft.Win32

Namespace NDI.SLIKDA.Interop

    ''' <summary>
    ''' Result codes of a request, per tag (Errors) and for the whole request (Result).
    ''' </summary>
    Public Enum SLIKServerResult
        slikNoError = 0
        slikGeneralError = 1
    End Enum

    Public Class SLIKServer
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        ''' <summary>OPC server states: running, failed, suspended (0: not started).</summary>
        Private Const STATUS_RUNNING As Integer = 1
        Private Const STATUS_SUSPENDED As Integer = 4
        ''' <summary>Access right bit of a tag that clients may write.</summary>
        Private Const ACCESS_WRITE As Integer = 2

        Public Delegate Sub OnReadEventHandler(ByVal sender As Object, ByVal eventArgs As OnReadEventArgs)
        Public Delegate Sub OnWriteEventHandler(ByVal sender As Object, ByVal eventArgs As OnWriteEventArgs)

        ''' <summary>A client reads tags; the handler may update them and sets Errors and Result.</summary>
        Public Event OnRead As OnReadEventHandler
        ''' <summary>A client writes tags; the handler takes the values and sets Errors and Result.</summary>
        Public Event OnWrite As OnWriteEventHandler

        Private ReadOnly _Tags As New SLIKTags
        Private _ServerStatus As Integer

        Public Property AppID As String
        Public Property CLSID As String
        Public Property AppName As String
        Public Property Description As String
        Public Property VendorName As String
        Public Property ProgID As String
        ''' <summary>The saved state of the ActiveX control; kept, not read.</summary>
        Public Property OcxState As AxHost.State

        Public ReadOnly Property SLIKTags As ISLIKTags
            Get
                Return _Tags
            End Get
        End Property

        Public ReadOnly Property ServerStatus As Integer
            Get
                Return _ServerStatus
            End Get
        End Property

        Public Sub StartServer()
            _ServerStatus = STATUS_RUNNING
        End Sub

        ''' <summary>
        ''' Asks the clients to disconnect; the server is suspended until it is started again.
        ''' </summary>
        Public Sub RequestDisconnect(ByVal Reason As String)
            _ServerStatus = STATUS_SUSPENDED
        End Sub

        ''' <summary>
        ''' Registers the server under its ProgID and CLSID for the current user.
        ''' </summary>
        Public Sub RegisterServer()
            Using progIdKey = Registry.CurrentUser.CreateSubKey("Software\Classes\" & ProgID)
                progIdKey.SetValue("", Description)
                Using clsidKey = progIdKey.CreateSubKey("CLSID")
                    clsidKey.SetValue("", CLSID)
                End Using
            End Using
            Using serverKey = Registry.CurrentUser.CreateSubKey("Software\Classes\CLSID\" & CLSID)
                serverKey.SetValue("", AppName)
                serverKey.SetValue("AppID", AppID)
                serverKey.SetValue("Vendor", VendorName)
                Using progIdKey = serverKey.CreateSubKey("ProgID")
                    progIdKey.SetValue("", ProgID)
                End Using
            End Using
        End Sub

        Public Sub UnregisterServer()
            Registry.CurrentUser.DeleteSubKeyTree("Software\Classes\" & ProgID, False)
            Registry.CurrentUser.DeleteSubKeyTree("Software\Classes\CLSID\" & CLSID, False)
        End Sub

        ''' <summary>
        ''' A client's read request: raises OnRead with the named tags, then gives their values.
        ''' An unknown name gets slikGeneralError in Errors. Returns the request's Result.
        ''' </summary>
        Public Function ClientRead(ByVal Names() As String, ByRef Values() As Object, ByRef Errors() As Integer) As Integer
            Dim request = Resolve(Names, False, Errors)
            Dim args As New OnReadEventArgs(request.ToArray())
            If args.Count > 0 Then RaiseEvent OnRead(Me, args)
            ReDim Values(Names.Length - 1)
            Dim position = 0
            For index = 0 To Names.Length - 1
                If Errors(index) = SLIKServerResult.slikNoError Then
                    Values(index) = args.Tags(position).Value
                    Errors(index) = args.Errors(position)
                    position += 1
                End If
            Next
            Return If(Errors.All(Function(e) e = SLIKServerResult.slikNoError), args.Result, SLIKServerResult.slikGeneralError)
        End Function

        ''' <summary>
        ''' A client's write request: raises OnWrite with the named tags and the values to write.
        ''' An unknown or read-only tag gets slikGeneralError in Errors and is not handed on.
        ''' Returns the request's Result.
        ''' </summary>
        Public Function ClientWrite(ByVal Names() As String, ByVal Values() As Object, ByRef Errors() As Integer) As Integer
            Dim request = Resolve(Names, True, Errors)
            Dim written As New List(Of Object)
            For index = 0 To Names.Length - 1
                If Errors(index) = SLIKServerResult.slikNoError Then written.Add(Values(index))
            Next
            Dim args As New OnWriteEventArgs(request.ToArray(), written.ToArray())
            If args.Count > 0 Then RaiseEvent OnWrite(Me, args)
            Dim position = 0
            For index = 0 To Names.Length - 1
                If Errors(index) = SLIKServerResult.slikNoError Then
                    Errors(index) = args.Errors(position)
                    position += 1
                End If
            Next
            Return If(Errors.All(Function(e) e = SLIKServerResult.slikNoError), args.Result, SLIKServerResult.slikGeneralError)
        End Function

        Private Function Resolve(ByVal Names() As String, ByVal ForWrite As Boolean, ByRef Errors() As Integer) As List(Of ISLIKTag)
            Dim found As New List(Of ISLIKTag)
            ReDim Errors(Names.Length - 1)
            For index = 0 To Names.Length - 1
                Dim tag = _Tags.Find(Names(index))
                If tag Is Nothing OrElse (ForWrite AndAlso (tag.AccessPermissions And ACCESS_WRITE) = 0) Then
                    Errors(index) = SLIKServerResult.slikGeneralError
                Else
                    found.Add(tag)
                End If
            Next
            Return found
        End Function

        ''' <summary>Nothing to do: the control has no state to load.</summary>
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Public Class OnReadEventArgs
            Inherits EventArgs

            Friend Sub New(ByVal Tags() As ISLIKTag)
                Me.Tags = Tags
                Count = Tags.Length
                Errors = New Integer(Tags.Length - 1) {}
            End Sub

            Public ReadOnly Property Count As Integer
            Public ReadOnly Property Tags As ISLIKTag()
            Public Property Errors As Integer()
            Public Property Result As Integer
        End Class

        Public Class OnWriteEventArgs
            Inherits EventArgs

            Friend Sub New(ByVal Tags() As ISLIKTag, ByVal Values() As Object)
                Me.Tags = Tags
                Me.Values = Values
                Count = Tags.Length
                Errors = New Integer(Tags.Length - 1) {}
            End Sub

            Public ReadOnly Property Count As Integer
            Public Property Tags As ISLIKTag()
            Public Property Values As Object()
            Public Property Errors As Integer()
            Public Property Result As Integer
        End Class

    End Class

End Namespace
