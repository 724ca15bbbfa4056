Public Class Form1
    ''' <summary>
    ''' starts the application
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(My.Forms.Form1)

    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Must follow InitializeComponent, which creates WebBrowser1.
        LoadFile()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Load html or pdf file from commandline args into webbrower control
    ''' </summary>
    Private Sub LoadFile()
        Me.Text = "HW4 Help"
        Dim args() As String = Environment.GetCommandLineArgs

        Dim filename As String
        If args.Length > 1 AndAlso (args(1).ToLower.EndsWith("pdf") Or args(1).ToLower.EndsWith("htm") Or _
                args(1).ToLower.EndsWith("html")) Then
            ' filename came in on the commandline
            filename = (Application.StartupPath & "\" & args(1))
            Me.Text = args(1)
        End If
        Dim fileparm As String
        If args.Length > 2 Then
            fileparm = "#page=" & args(2)
        End If
        ' A missing file or other extension leaves the window blank.
        If filename IsNot Nothing AndAlso System.IO.File.Exists(filename) Then
            ' Without a page argument fileparm is Nothing and adds nothing.
            Dim navAddress As String = "file:\\" & filename & fileparm
            navAddress = navAddress.Replace("\", "/")

            Me.WebBrowser1.Navigate(navAddress)

        End If

    End Sub


End Class
