''' <summary>
''' Shows a text file (protocols, TXT, DOC and ERR files) read-only. A file whose checksum does
''' not test good is marked with the warning text 000022; the context menu signs the file with
''' frmElelctronicSig and shows it again with the signature.
''' </summary>
Public Class frmShowTextFile

    Private FileName As String

    ''' <summary>
    ''' FileName is the full path of the file to show.
    ''' </summary>
    Public Sub New(ByVal FileName As String)

        ' -Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.FileName = FileName
    End Sub

    Private Sub frmShowTextFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            cmsSig.Text = Var.INI.ReadLanguageFile("[form.frmShowTextFile]", "000007") '$Signieren
            ShowFile()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the file with the encoding the protocol writers use and shows its lines.
    ''' </summary>
    Private Sub ShowFile()
        Try
            Me.Text = IO.Path.GetFileName(FileName.Replace("\", IO.Path.DirectorySeparatorChar))
            lblStatus.Text = ""
            If Not IO.File.Exists(FileName) Then
                txtFile.Text = ""
                lblStatus.Text = FileName
                Exit Sub
            End If
            txtFile.Text = IO.File.ReadAllText(FileName, System.Text.Encoding.Default)
            txtFile.SelectionStart = 0
            txtFile.SelectionLength = 0

            If Not Var.INI.TestChkSum(FileName, False) Then
                lblStatus.Text = Var.INI.ReadLanguageFile("[form.frmShowTextFile]", "000022") & "!"
                lblStatus.ForeColor = System.Drawing.Color.Red
            Else
                lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub cmsSig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsSig.Click
        Try
            Dim frmSig As New frmElelctronicSig(FileName)
            frmSig.ShowDialog()
            ' The signature is appended to the file, so it is read again.
            If frmSig.userValidated Then ShowFile()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

End Class
