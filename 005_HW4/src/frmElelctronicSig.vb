' Lets a user sign a file. On load, the dialog checks the file's checksum state and fills in the
' file name, software and time labels. On OK, it looks up the typed name and password in
' IniFile.StrUser, builds a text signature block and appends it to the file. The path passed to
' the constructor is kept in CurrentFile and shared by the load, signing and error steps. CheckPW
' must run before GenerateSignature, because it fills UserTxt and UserID, which the block prints.
' After the dialog closes, callers can read SignatureString and userValidated.
Imports System.IO
Public Class frmElelctronicSig

    ''' <summary>
    ''' Set True by a successful CheckPW and cleared again if writing the signature fails; the OK
    ''' handler closes the dialog only while it is True.
    ''' </summary>
    Public userValidated As Boolean = False
    ''' <summary>
    ''' UserTxt and UserID are filled by CheckPW from the matched user's entry and stay empty until
    ''' a name matches.
    ''' </summary>
    Dim UserTxt As String = ""
    Dim UserID As String = ""
    ''' <summary>
    ''' Path of the file to sign, set once in the constructor and used by InitMe, GenerateSignature
    ''' and its error handler.
    ''' </summary>
    Dim CurrentFile As String
    Dim m_SignatureString As String
   

    ''' <summary>
    ''' Last block built by GenerateSignature, or Nothing if none was built or its write failed.
    ''' </summary>
    Public ReadOnly Property SignatureString() As String
        Get
            Return m_SignatureString
        End Get
    End Property


    ''' <summary>
    ''' FileName is stored as given; nothing about it is checked until InitMe runs on Load.
    ''' </summary>
    Public Sub New(ByVal FileName As String)

        ' -Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        CurrentFile = FileName
    End Sub

    Private Sub btnOK_Sig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK_Sig.Click
        Try
            If CheckPW() Then
                GenerateSignature()
                ' Closes only when the check and the signing succeed, so a wrong name or password
                ' or a failed write leaves the dialog open to retry.
                If userValidated Then Me.Close()
            End If
        Catch ex As Exception
            ' Any exception is logged and swallowed, so the dialog stays open.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub GenerateSignature()

        ' lLen is the index for the byte loops; bTxtFile becomes True only on the LOG branch and
        ' is passed on to AddChkSum.
        Dim lLen As Integer
        Dim bTxtFile As Boolean
        Try
            Dim sCS As String
            ' Captions for each line of the block come from the language file, so the block's
            ' wording follows the current language.
            Dim sLan_Sig_Manuel As String = Var.INI.ReadLanguageFile("[form.signature]", "000011") '"Signatur" 
            Dim sLan_Sig_User As String = Var.INI.ReadLanguageFile("[form.signature]", "000012") '"-Benutzer" 
            Dim sLan_Sig_Kommentar As String = Var.INI.ReadLanguageFile("[form.signature]", "000013") '"Kommentar"
            Dim sLan_Sig_ID As String = Var.INI.ReadLanguageFile("[form.signature]", "000014") '"UserID" 
            Dim sLan_Sig_Time As String = Var.INI.ReadLanguageFile("[form.signature]", "000015") '"Zeit/Datum" 
            Dim sLan_Sig_Name As String = Var.INI.ReadLanguageFile("[form.signature]", "000016") '"Dateiname" 
            Dim sLan_Sig_Software As String = Var.INI.ReadLanguageFile("[form.signature]", "000017") '"Software" 
            Dim sLan_Sig_End As String = Var.INI.ReadLanguageFile("[form.signature]", "000018") '"Ende" 

            Dim stext As String

            ' The block starts with a blank line so it is set off from what the file already
            ' holds.
            sText = vbCrLf
            sText = sText & "[#E][" & sLan_Sig_Manuel & "]" & vbCrLf
            sText = sText & sLan_Sig_User & ": " & TxBUserT.Text & vbCrLf     '"Benutzer      : "
            sText = sText & sLan_Sig_Kommentar & ": " & UserTxt & vbCrLf    '"Kommentar    : "
            sText = sText & sLan_Sig_ID & ": " & UserID & vbCrLf            '"UserID  : "
            sText = sText & sLan_Sig_Time & ": " & lbldataNow.Text & vbCrLf '"Zeit/Datum  : "
            sText = sText & sLan_Sig_Name & ": " & lblDateiName.Text & vbCrLf '"Dateiname  : "
            sText = sText & sLan_Sig_Software & ": " & lblSoftwareType.Text & vbCrLf '"Software Version  : "

            ' The comment is added only when its trimmed text has at least two characters; for
            ' example " x " trims to "x", length 1, so it is left out.
            If Len(txtUserComment.Text.Trim()) > 1 Then
                sText = sText & vbCrLf
                sText = sText & txt_Title.Text & ": " & vbCrLf
                sText = sText & txtUserComment.Text & vbCrLf
                sText = sText & vbCrLf
            End If


            '*** neue Variante zur Archivierung
            sText = sText & "[#e]" & sLan_Sig_End & vbCrLf '"(Ende des Signatureintrags)"

            ' Set before the file is touched, so the block is kept even if the file is missing; a
            ' failed write clears it again.
            m_SignatureString = sText

            '*** Konsolidierung ***
            Dim fFile As New IO.FileInfo(CurrentFile)
            ' If the file does not exist, nothing is written and no events are logged, but the
            ' block stays in SignatureString.
            If fFile.Exists Then
                ' Write protection is lifted first so the append can open the file.
                fFile.Attributes = IO.FileAttributes.Normal
                ' Case-insensitive test on the end of the path; "run.log" matches, and so does any
                ' name ending in those three letters without a dot.
                If CurrentFile.ToUpper.EndsWith("LOG") Then
                    Dim fStream As New FileStream(CurrentFile, FileMode.Append, FileAccess.Write)
                    ' The loop runs 0 To 20, so 21 bytes of value 255 go before the text.
                    For lLen = 0 To 20
                        fStream.WriteByte(255)
                    Next
                    ' Each character is written as one byte taken from its Asc code, not through
                    ' an encoding.
                    For lLen = 0 To sText.Length - 1
                        fStream.WriteByte(CByte(Asc(sText(lLen))))
                    Next
                    fStream.Close()
                    bTxtFile = True

                Else
                    ' All other files get the text appended in the system's default encoding.
                    Dim fSW As New StreamWriter(CurrentFile, True, System.Text.Encoding.Default)
                    fSW.Write(sText)
                    fSW.Close()
                End If

                ' The checksum is added after the text is written, so it covers the signed
                ' content; its result is then logged as an event.
                sCS = Var.INI.AddChkSum(CurrentFile, bTxtFile) ' Checksumme mit Schreibschutz
                Var.INI.WriteUserEvt(Now, 333, CurrentFile) '*** m_ EventLog ***
                Var.INI.WriteUserEvt(Now, 266, sCS) '*** m_ EventLog ***


                '*** Konsolidierung ***
                fFile = New IO.FileInfo(CurrentFile)
                If fFile.Exists Then
                    fFile.Attributes = IO.FileAttributes.ReadOnly
                End If



            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            ' On failure the block and the validation flag are cleared, which keeps the OK handler
            ' from closing, and the file is returned to read-only.
            m_SignatureString = Nothing
            userValidated = False
            If IO.File.Exists(CurrentFile) Then
                IO.File.SetAttributes(CurrentFile, IO.FileAttributes.ReadOnly)
            End If
        End Try
    End Sub


    Public Function CheckPW() As Boolean
        Try
            ' Both global flags are reset first, so a failed check never leaves an earlier success
            ' standing.
            Var.UserOK = False
            Var.PwOK = False

            Dim sName As String = TxBUserT.Text
            Dim sPW As String = TXTUserPW.Text

            CheckPW = False
            ' Users are searched from index 1 to the upper bound; the first entry whose name
            ' matches exactly, case included, decides the result.
            For i As Integer = 1 To UBound(IniFile.StrUser)   '*** Systemeinstellung ***
                If IniFile.StrUser(i).sName = sName Then
                    UserTxt = IniFile.StrUser(i).sBeschreibung
                    UserID = IniFile.StrUser(i).lCode
                    If Var.CheckPassword(i, sPW) Then
                        Var.PwOK = True
                        userValidated = True
                        CheckPW = True
                    Else
                        lblError.Text = Var.INI.ReadLanguageFile("[form.UserKey]", "000006") '"Kennwort falsch ! 
                        TXTUserPW.BackColor = System.Drawing.Color.Red
                    End If
                    ' Returns after the first name match whether or not the password was right, so
                    ' the unknown-user message below is reached only when no name matched.
                    Exit Function
                End If
            Next
            lblError.Text = Var.INI.ReadLanguageFile("[form.UserKey]", "000007") '"Benutzername ist nicht bekannt" 
            TxBUserT.BackColor = System.Drawing.Color.Red

        Catch ex As Exception
            ' An exception is logged and the function returns False.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Moving the mouse over the name box clears its red mark and the error text before the user
    ''' retypes.
    ''' </summary>
    Private Sub TxBUserT_TextChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TxBUserT.MouseMove
        Try
            TxBUserT.BackColor = System.Drawing.Color.White
            lblError.Text = ""

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Same reset for the password box.
    ''' </summary>
    Private Sub TXTUserPW_TextChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TXTUserPW.MouseMove
        Try
            TXTUserPW.BackColor = System.Drawing.Color.White
            lblError.Text = ""

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub frmElelctronicSig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            InitMe()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    Private Sub InitMe()
        Try
            Dim bTestLog As Boolean
            ' The extension decides the check: XLS, TXT and DOC must pass TestChkSum, LOG is
            ' always accepted, and any other file leaves bTestLog False; for example "data.csv"
            ' disables signing and shows lblCS_err.
            If CurrentFile.ToUpper.EndsWith("XLS") Then
                If Var.INI.TestChkSum(CurrentFile, False) Then bTestLog = True
            End If
            If CurrentFile.ToUpper.EndsWith("LOG") Then
                bTestLog = True
            End If
            If CurrentFile.ToUpper.EndsWith("TXT") Or CurrentFile.ToUpper.EndsWith("DOC") Then
                If Var.INI.TestChkSum(CurrentFile, False) Then bTestLog = True
            End If

            lblDateiName.Text = IO.Path.GetFileName(CurrentFile)

            lblSoftwareType.Text = "HW4 " & Var.GetHW4Version() '"Software Version  : "

            ' Full date/time pattern gives the long date together with the time.
            lbldataNow.Text = Now.ToString("F")
            ' The name box is pre-filled from Var.sMeName; CheckPW still checks whatever the box
            ' holds when OK is pressed.
            TxBUserT.Text = Var.sMeName '"Benutzer      : "
            txtUserComment.Text = ""
            lblError.Text = ""      '"Fehlermeldung"
            lblCS_err.Visible = False
            If Not bTestLog Then
                lblCS_err.Visible = True
                btnOK_Sig.Enabled = False
            End If


            ' lblCS_err's caption is set here even when the label stays hidden.
            Me.Text = Var.INI.ReadLanguageFile("[form.signature]", "000000")
            lblName.Text = Var.INI.ReadLanguageFile("[form.signature]", "000001") ' " Dateiname" 
            lblSoftware.Text = Var.INI.ReadLanguageFile("[form.signature]", "000002") '"Software" 
            lblData.Text = Var.INI.ReadLanguageFile("[form.signature]", "000003") '"Zeit" 
            lblUserName.Text = Var.INI.ReadLanguageFile("[form.signature]", "000004") '"Benutzername" 
            lblPW.Text = Var.INI.ReadLanguageFile("[form.signature]", "000005") '"Passwort" 
            txt_Title.Text = Var.INI.ReadLanguageFile("[form.signature]", "000006") '"Text" 

            btnOK_Sig.Text = Var.INI.ReadLanguageFile("[form.signature]", "000007") '"Signieren" 
            btnCancel.Text = Var.INI.ReadLanguageFile("[form.signature]", "000008") '"Abbrechen" 

            lblCS_err.Text = Var.INI.ReadLanguageFile("[form.signature]", "000009") '"Manipuliertes Dokument kann nicht signiert werden" 

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

End Class
