Imports HW4
Imports CSharpClasses

Partial Public Class frmAdjust
    Inherits MyBaseForm

    'Declares and initializations
#Region "Declares"
    Private OfflineAdj As Boolean = False
    Private DeviceLock As Boolean


    ''' <summary>
    ''' VB array bounds are inclusive, so (6) gives seven entries, indices 0 to 6, one per channel.
    ''' These hold the previous adjustment values as text.
    ''' </summary>
    Private JusValOldT(6) As String
    Private JusValOldH(6) As String
    Private JusValOldDp(6) As String

    ''' <summary>
    ''' Measured values per channel as Single, indices 0 to 6, matching the seven-entry string
    ''' arrays above.
    ''' </summary>
    Private ValT(6) As Single
    Private ValH(6) As Single
    Private ValDp(6) As Single

    ''' <summary>
    ''' One result string per channel, indexed like the value arrays.
    ''' </summary>
    Private JusResult(6) As String

    ''' <summary>
    ''' Bound (7) gives eight entries, indices 0 to 7, one more than the per-channel value arrays.
    ''' Keep that offset in mind when indexing across both.
    ''' </summary>
    Private ProbeStatus(7) As Boolean
    Private ProbeSerial(7) As String

#End Region

#Region "Constructor"

    Public Sub New()
        MyBase.New()

        ' The memory slot is copied from Var.StrTrv_.iMem once, at construction. Later changes to
        ' iMem do not reach this form.
        INI_Index = Var.StrTrv_.iMem

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Lets the caller pass the memory slot directly instead of using Var.StrTrv_.iMem.
    ''' </summary>
    Public Sub New(ByVal index As Integer)
        MyBase.New()
        INI_Index = index
        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    'Required by the Windows Form Designer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose, not when the finalizer
        ' runs.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed in both cases, so this call must stay outside the If.
        MyBase.Dispose(disposing)
    End Sub

End Class
