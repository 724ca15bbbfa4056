Imports System.Threading
Imports System.Net
Imports System.IO
Imports System.Xml.Serialization

Public Class frmInetUpdate

#Region "Klassen"

    Public Class UpdateInfo
        ''' <summary>Neueste Version</summary>
        Public NewestVersion As String
        ''' <summary>Dateiname von der Datei die heruntergeladen werden kann</summary>
        Public FileName As String
        ''' <summary>URL zu Release Notes HTML Datei</summary>
        Public ReleaseNotesURL As String
    End Class

    ''' <summary>WebClient mit einstellbarem Timeout</summary>
    Public Class TimeOutWebClient
        Inherits WebClient

        Private _TimeOut As TimeSpan

        Public Sub New(ByVal timeout As TimeSpan)
            _TimeOut = timeout
        End Sub

        Protected Overrides Function GetWebRequest(ByVal address As Uri) As WebRequest
            Dim request As WebRequest = MyBase.GetWebRequest(address)
            request.Timeout = CInt(_TimeOut.TotalMilliseconds)
            Return request
        End Function
    End Class
#End Region

#Region "Variablen"

    ''' <summary>Pfad zur XML Datei mit aktuellen Versionsinfo</summary>
    Private ReadOnly _XmlUri As Uri = New Uri("https://www2.example-devices.example/div/me/hw4/update.xml")

    ''' <summary>Informationen über neuste Version</summary>
    Private _UpdateInfo As UpdateInfo

    ''' <summary>Lokaler Pfad zu der heruntergeladenen Datei</summary>
    Private _TempSavePath As String

    ''' <summary>Thread der nach Updates sucht</summary>
    Private _CheckUpdateThread As Thread

    ''' <summary>Thread, welcher Datei herunterlädt</summary>
    Private _DlThread As Thread

    Private _AbortDownload As ManualResetEvent

#End Region

#Region "Konstruktunktoren"

    ''' <summary>
    ''' Startet Download aufruf
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        'Nach Update in überprüfen
        _CheckUpdateThread = New Thread(AddressOf CheckUpdateRunnable)
        _CheckUpdateThread.IsBackground = True
        _CheckUpdateThread.Start()
    End Sub

#End Region

#Region "Ereignissen"

    Private Sub frmInetUpdate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            'Hole Sprache
            Call InitLanguage(Me)

            'Zeige neuste Version an
            lblVersion.Text = _UpdateInfo.NewestVersion

            'Falls Release Notes angegeben ist dann zeige die an
            If Not String.IsNullOrEmpty(_UpdateInfo.ReleaseNotesURL) Then
                llReleaseNotes.Visible = True

                AddHandler llReleaseNotes.Click, Sub()
                                                     Process.Start(_UpdateInfo.ReleaseNotesURL)
                                                 End Sub

            End If

        Catch ex As Exception
            Me.Close()
        End Try
    End Sub

    Private Sub frmInetUpdate_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        'Falls Checkbox zum Updatehinweis deaktivieren geändert wurde, dann diesen in ini schreiben
        Call UpdateIniFile()
    End Sub

    Private Sub btDl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDl.Click

        'url zu Datei zusammen bauen
        _XmlUri.Segments(_XmlUri.Segments.Length - 1) = _UpdateInfo.FileName

        Dim ub As New UriBuilder(_XmlUri)
        ub.Path = Path.Combine(Path.GetDirectoryName(ub.Path), _UpdateInfo.FileName)
        Dim uriFile As Uri = ub.Uri

        'Pfad zu temp Folder generieren
        Dim ext = Path.GetExtension(_UpdateInfo.FileName)
        _TempSavePath = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ext)

        'Progress Bar anzeigen und den Button disablen
        pbDlProgress.Style = ProgressBarStyle.Marquee
        pbDlProgress.Visible = True
        pbDlProgress.BringToFront()
        btDl.Enabled = False

        'Starte Download der Datei

        _AbortDownload = New ManualResetEvent(False)
        _DlThread = New Thread(Sub() DownloadFile(uriFile, _TempSavePath))
        _DlThread.Start()

    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        If _AbortDownload IsNot Nothing Then
            _AbortDownload.Set()
        End If
        Me.Close()
    End Sub

    Private Sub Install_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'Datei starten
        System.Diagnostics.Process.Start(_TempSavePath)

        'Programm schliessen damit Datei nicht gesperrt wird und ersetzt werden kann
        System.Environment.Exit(0)

    End Sub

    Private Sub SaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try


            Dim saveFileDialog1 As New SaveFileDialog()

            saveFileDialog1.AddExtension = True
            saveFileDialog1.DefaultExt = Path.GetExtension(_UpdateInfo.FileName)
            saveFileDialog1.FileName = _UpdateInfo.FileName

            saveFileDialog1.RestoreDirectory = True
            saveFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)

            If saveFileDialog1.ShowDialog() = DialogResult.OK Then
                File.Copy(_TempSavePath, saveFileDialog1.FileName, True)
                Me.Close()
            End If
        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "Methoden"

    Private Sub CheckUpdateRunnable()
        Dim info As UpdateInfo = Nothing
        Try
            Dim xmlFileContent As Byte() = Nothing

            Using wc As TimeOutWebClient = New TimeOutWebClient(TimeSpan.FromSeconds(10))
                xmlFileContent = wc.DownloadData(_XmlUri)
            End Using

            'Deserilisiere die XML Datei mit den Andressen über neueste Versionen
            Dim xs As XmlSerializer = New XmlSerializer(GetType(UpdateInfo))
            info = CType(xs.Deserialize(New MemoryStream(xmlFileContent)), UpdateInfo)

        Catch ex As Exception

        End Try

        Me.EndCheckUpdate(info)
    End Sub

    Private Sub EndCheckUpdate(ByVal newInfo As UpdateInfo)
        If newInfo IsNot Nothing Then
            _UpdateInfo = newInfo

            Dim aktVersion As Version = Nothing
            Dim availableVersion As Version = Nothing

            Version.TryParse(Application.ProductVersion, aktVersion)
            Version.TryParse(_UpdateInfo.NewestVersion.Replace("V", ""), availableVersion)

            If aktVersion IsNot Nothing AndAlso availableVersion IsNot Nothing AndAlso availableVersion > aktVersion Then

                'Dialog muss zentriert erscheinen, damit muss StartPosition überschrieben werden
                'Da man in InitiializeComponent() die StartPosition nicht gesetzt wurde den Manual-startpos.
                'Property automatisch auf false
                Me.StartPosition = FormStartPosition.CenterScreen


                Dim mainFrm As Form = frmMain.GetMainRef()
                Dim startupTime As DateTime = Now

                While Not mainFrm.IsHandleCreated

                    Thread.Sleep(100)

                    If (Now - startupTime).TotalSeconds > 10 Then
                        Exit While
                    End If

                End While

                If mainFrm.IsHandleCreated Then
                    frmMain.GetMainRef().Invoke(Sub() Me.ShowDialog())
                    Exit Sub
                End If

            End If
        End If

        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Lade Datei herunter.
    ''' </summary>
    ''' <param name="url">Pfad zur Datei welche heruntergeladen werden soll.</param>
    ''' <param name="savePath">Pfad an welchem die Datei gespeichert werden soll.</param>
    ''' <returns></returns>
    Private Function DownloadFile(ByVal url As Uri, ByVal savePath As String) As Boolean
        Try
            Dim buffSize As Integer = 65536


            If File.Exists(savePath) Then
                File.Delete(savePath)
            End If


            Dim webReq As WebRequest = WebRequest.Create(url)

            Using fs As FileStream = File.Create(savePath, buffSize)
                Using webRes As WebResponse = webReq.GetResponse()
                    Using st As Stream = webRes.GetResponseStream()
                        Dim buff As Byte() = New Byte(buffSize - 1) {}
                        Dim read As Integer = 0

                        Do

                            read = st.Read(buff, 0, buff.Length)
                            fs.Write(buff, 0, read)

                            If webRes.ContentLength > 0 Then
                                Dim percent As Double = (fs.Length / webRes.ContentLength) * 100
                                UpdateProgress(CInt(percent))
                            End If

                        Loop While Not _AbortDownload.WaitOne(0) AndAlso read > 0

                    End Using
                End Using
            End Using

            If _AbortDownload.WaitOne(0) Then
                File.Delete(savePath)
            Else
                'Update Ini
                Call UpdateIniFile()
                'Ändere buttons
                Call ChangeButtons()
            End If

        Catch exp As Exception
            MsgBox(Var.INI.ReadLanguageFile("[InetForm]", "000015"), MsgBoxStyle.Exclamation)

            Try
                File.Delete(savePath)
            Catch
            End Try

            Me.Invoke(Sub() Me.Close())

        End Try

    End Function

    Private Sub UpdateProgress(ByVal percent As Integer)
        Try
            If Me.InvokeRequired Then

                Me.Invoke(Sub() UpdateProgress(percent))

            Else
                If pbDlProgress.Style <> ProgressBarStyle.Blocks Then
                    pbDlProgress.Style = ProgressBarStyle.Blocks
                End If
                pbDlProgress.Value = percent
            End If

        Catch ex As Exception
            'Kann raises falls Thread Programm beendet, dann ProgressBar nicht mehr vorhanden
        End Try
    End Sub

    ''' <summary>
    ''' Falls Checkbox zum Updatehinweis deaktivieren geändert wurde, dann diese in ini schreiben
    ''' </summary>
    Private Sub UpdateIniFile()
        If IniFile.brasatraINFO.sUpdateHW4 = cbDisableUpdateInfos.Checked Then
            'Nur wenn geändert dann ändern
            IniFile.brasatraINFO.sUpdateHW4 = Not cbDisableUpdateInfos.Checked
            Var.INI.SaveAll()
        End If
    End Sub

    Private Sub InitLanguage(ByVal Contr As Control)

        Try

            If Val(Contr.Tag) > 0 Then
                Dim rt As String

                rt = Var.INI.ReadLanguageFile("[InetForm]", Format(Val(Contr.Tag), "000000"))

                If rt > "" Then
                    Contr.Text = rt
                End If
            End If

            If Contr.Controls.Count > 0 Then
                For Each buf As Control In Contr.Controls
                    Call InitLanguage(buf)
                Next
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)

        End Try
    End Sub

    Private Sub ChangeButtons()
        If InvokeRequired Then


            BeginInvoke(Sub() ChangeButtons())
            Exit Sub
        End If

        RemoveHandler btDl.Click, AddressOf btDl_Click
        RemoveHandler btCancel.Click, AddressOf btCancel_Click

        btDl.Text = Var.INI.ReadLanguageFile("[InetForm]", "00020")
        btCancel.Text = Var.INI.ReadLanguageFile("[InetForm]", "00021")

        AddHandler btDl.Click, AddressOf Install_Click
        AddHandler btCancel.Click, AddressOf SaveAs_Click

        btDl.Enabled = True
    End Sub


#End Region

End Class
