Imports System.Windows.Forms

Public Class DownLoadStatus

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private AddDelegate1 As System.Delegate
    Delegate Sub IntStringDelegate(ByVal intvalue As Integer, ByVal stringValue As String)

    Public Sub UpdateProgress(ByVal value As Integer, ByVal text As String)
        If Me.InvokeRequired Then
            AddDelegate1 = New IntStringDelegate(AddressOf UpdateProgress)
            Me.Invoke(AddDelegate1, New Object() {value, text})
        Else
            ProgressBar1.Value = value
            Me.Text = text
            Me.Update()
        End If
    End Sub
End Class
