' A Windows form that gathers log files into a bound list and converts or copies each one into a
' chosen target folder. The add button puts files into ConvertFileListItemBindingSource, whose
' ListChanged event enables the convert button, and ConvertFiles then walks that list. For each
' file, ConvertFiles reads it through frmViewData2's open functions, writes it through the
' matching save function, and puts the outcome text into the item's Status. Visible texts are
' localised when the form is built, by walking the controls recursively and looking each Tag
' number up in the language file through LNG.
Imports System.ComponentModel
Imports System.IO

Public Class frmLogFileConvert

    Public Sub New()

        ' Initialisierungsaufruf ist für den Designer erforderlich.
        InitializeComponent()
        InitForm()
    End Sub

    Private Sub InitForm()
        InitLanguage(Me)
        cbMode.Items.Clear()
        cbMode.Items.Add(LNG(30, ".XLS"))
        cbMode.SelectedIndex = 0
        ' The convert button is enabled only while the list holds at least one file, because each
        ' add or reset raises ListChanged.
        AddHandler ConvertFileListItemBindingSource.ListChanged, AddressOf ConvertFileListItemBindingSource_ListChanged

        ' lastconvert-path
        If Not String.IsNullOrEmpty(IniFile.StrHW4Set.LastConvertPath) Then
            ' The last target folder that passed the write test is restored here.
            tbTargetPath.Text = IniFile.StrHW4Set.LastConvertPath
        End If
    End Sub
    Private Sub btAdd_Click(sender As System.Object, e As System.EventArgs) Handles btAdd.Click
        ' add *.LOG

        Dim ofd As New OpenFileDialog()
        ofd.Filter = "*.LOG|*.LOG"
        ofd.Multiselect = True
        If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
            For Each fi In ofd.FileNames
                Dim doAdd As Boolean = True
                ' Duplicates are found by exact, case-sensitive string comparison, so the same
                ' file picked with a different letter case is added twice.
                For Each x As ConvertFileListItem In ConvertFileListItemBindingSource
                    If x.FullPath.Equals(fi) Then
                        doAdd = False
                        Exit For
                    End If
                Next
                If doAdd Then
                    ConvertFileListItemBindingSource.Add(New ConvertFileListItem(fi))
                End If
            Next
        End If
    End Sub

    Private Sub btSelPath_Click(sender As System.Object, e As System.EventArgs) Handles btSelPath.Click
        ' Zielpfad auswählen

        Dim fbd As New System.Windows.Forms.FolderBrowserDialog()
        fbd.SelectedPath = tbTargetPath.Text
        If fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
            tbTargetPath.Text = fbd.SelectedPath
        End If
    End Sub

    Private Sub ConvertFileListItemBindingSource_ListChanged(sender As Object, e As ListChangedEventArgs)
        btConv.Enabled = ConvertFileListItemBindingSource.Count > 0
    End Sub

    Private Sub btConv_Click(sender As System.Object, e As System.EventArgs) Handles btConv.Click
        ' convert *.log
        ConvertFiles()
    End Sub

    Private Sub ConvertFiles()

        ' testcreate outdir
        Dim targetPath As String = tbTargetPath.Text
        Try
            ' The folder is created if needed and then tested by writing and deleting an empty
            ' temp file. Any failure, such as an empty path, a bad path or no write access, shows
            ' the message and stops before the path is stored.
            If Not System.IO.Directory.Exists(targetPath) Then
                System.IO.Directory.CreateDirectory(targetPath)
            End If
            Dim tmpi As String = Path.Combine(targetPath, "tmpf.tmp")
            File.WriteAllText(tmpi, "")
            File.Delete(tmpi)
        Catch ex As Exception
            MsgBox(LNG(40, "Pfad ungültig"), MsgBoxStyle.Critical)
            Return
        End Try

        ' The path is saved to the settings only after the write test passes.
        IniFile.StrHW4Set.LastConvertPath = tbTargetPath.Text

        For Each x As ConvertFileListItem In ConvertFileListItemBindingSource
            Dim dataResult As New ConvertResult(False, LNG(58, "unkown error"))
            ' IIf returns Object, hence ToString. Index 0 gives ".xls" and any other index gives
            ' ".log". InitForm adds just one mode entry, so ".xls" is chosen.
            Dim targetExt As String = IIf(cbMode.SelectedIndex = 0, ".xls", ".log").ToString
            ' The extension is lower-cased, so "RUN1.LOG" yields ".log" and matches the
            ' comparisons below.
            Dim sourceExt As String = System.IO.Path.GetExtension(x.FullPath).ToLower
            ' When the source already has the target extension, the file is copied rather than
            ' converted. File.Copy without overwrite throws if the target exists, and that is
            ' reported as unknown.
            If (targetExt.Equals(sourceExt)) Then
                ' copy files
                Try
                    File.Copy(x.FullPath, Path.Combine(targetPath, Path.GetFileName(x.FullPath)))
                    dataResult.Status = True
                    dataResult.Message = LNG(51, "Datei kopiert")
                Catch ex As Exception
                    dataResult.Status = False
                    dataResult.Message = LNG(58, "Unbekannt")
                End Try
            Else
                Try
                    Dim x1 As String = x.FullPath
                    Dim data As frmViewData2.OpenLogfileResult
                    ' An .xls source is read as XLS/CSV and a .log source as binary. Any other
                    ' extension is marked invalid and nothing is saved.
                    If sourceExt.Equals(".xls") Then
                        data = frmViewData2.OpenXLSCSVFile(x1)
                        dataResult.Status = data.OpenOkay
                        dataResult.Message = data.ErrorMsg
                    ElseIf sourceExt.Equals(".log") Then
                        data = frmViewData2.OpenBinaryFile(x1)
                        dataResult.Status = data.OpenOkay
                        dataResult.Message = data.ErrorMsg
                    Else
                        dataResult.Status = False
                        dataResult.Message = LNG(50, "ungültige datei")
                    End If
                    If dataResult.Status Then
                        ' If targetExt matches neither branch, this failed default stays in place
                        ' and its message is reported.
                        Dim saveResult As New frmViewData2.SaveLogResult(False, LNG(58, "Unbekannt"))
                        If targetExt.Equals(".xls") Then
                            ' The output name is the source base name plus the target extension,
                            ' so "C:\in\run1.LOG" becomes targetPath\run1.xls.
                            saveResult = frmViewData2.SaveToXLS(data.Data, Path.Combine(targetPath, Path.GetFileNameWithoutExtension(x.FullPath) & targetExt))
                        ElseIf targetExt.Equals(".log") Then
                            saveResult = frmViewData2.SaveToLOG(data.Data, Path.Combine(targetPath, Path.GetFileNameWithoutExtension(x.FullPath) & targetExt))
                        End If
                        If saveResult.SaveOkay Then
                            dataResult.Status = True
                            dataResult.Message = LNG(59, "erfolgreich")
                        Else
                            dataResult.Status = False
                            dataResult.Message = saveResult.ErrorMsg
                        End If
                    End If

                Catch ex As Exception
                    dataResult.Status = False
                    dataResult.Message = LNG(58, "Unbekannt")
                End Try
            End If
            ' Only the message reaches the list; the Boolean status just steers the steps above.
            x.Status = dataResult.Message
        Next
        ' The items raise no change notifications, so the bindings are reset to show the new
        ' Status texts.
        ConvertFileListItemBindingSource.ResetBindings(False)
    End Sub

    Private Sub InitLanguage(ByVal Contr As Control)

        Try
            ' Val turns the Tag into a number. A non-numeric or zero Tag gives 0, and the control
            ' text is left unchanged.
            If Val(Contr.Tag) > 0 Then
                Dim Txt As String = LNG(Val(Contr.Tag), Contr.Text)
                ' Any non-empty result replaces the text, including the fallback markers from LNG.
                If Txt > "" Then
                    Contr.Text = Txt
                End If
            End If

            ' Child controls are localised first, so nested panels and groups are covered at every
            ' depth.
            If Contr.Controls.Count > 0 Then
                For Each coSub As Control In Contr.Controls
                    InitLanguage(coSub)
                Next
            End If

            ' This is an exact type test, so subclasses of MenuStrip or TreeView are not walked
            ' here.
            If Contr.GetType Is GetType(MenuStrip) Then
                Dim ms As MenuStrip = Contr
                For Each mi As ToolStripMenuItem In ms.Items
                    InitMenu(mi)
                Next
            End If

            If Contr.GetType Is GetType(TreeView) Then
                Dim TV As TreeView = Contr
                For Each Node As TreeNode In TV.Nodes
                    InitTreeNode(Node)
                Next
            End If

        Catch ex As Exception
            ' An exception is logged and ends the walk of this control's remaining children.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    'Change Language
    Private Sub InitTreeNode(ByVal Node As TreeNode)
        Try
            If Val(Node.Tag) > 0 Then
                Dim Txt As String = LNG(Val(Node.Tag), Node.Text)
                If Txt > "" Then
                    Node.Text = Txt
                End If
            End If

            ' Recursion covers every level of child nodes.
            For Each NodeS As TreeNode In Node.Nodes
                InitTreeNode(NodeS)
            Next


        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    'Change Language
    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Try
            If Val(Menu.Tag) > 0 Then
                Dim Txt As String = LNG(Val(Menu.Tag), Menu.Text)
                If Txt > "" Then
                    Menu.Text = Txt
                End If
            End If

            For Each ToStrItem As ToolStripItem In Menu.DropDownItems
                ' Only menu items are recursed into; separators and other item types are skipped.
                If ToStrItem.GetType Is GetType(ToolStripMenuItem) Then
                    InitMenu(ToStrItem)
                End If
            Next

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Function LNG(ByVal index As Integer, ByVal defString As String) As String
        Try
            If index >= 0 Then
                ' The key is the index padded to six digits (30 becomes "000030") in this form's
                ' section. The trimmed value is used.
                Dim sout As String = Var.INI.ReadLanguageFile("[form.frmLogFileConvert]", String.Format("{0:000000}", index)).Trim
                If sout = "" Then
                    ' An empty entry returns the default wrapped in exclamation marks, e.g.
                    ' "!.XLS!".
                    Return String.Format("!{0}!", defString)
                Else
                    Return sout
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
        ' This is reached for a negative index or after a logged exception.
        Return "???"
    End Function


    ''' <summary>
    ''' One row of the bound file list. Status holds the result text written by ConvertFiles.
    ''' </summary>
    Public Class ConvertFileListItem
        Public Sub New(file As String)
            FullPath = file

        End Sub
        Public Property FullPath As String
        Public ReadOnly Property FileNameOnly As String
            Get
                ' A null or empty path gives an empty name instead of calling GetFileName.
                If String.IsNullOrEmpty(FullPath) Then Return ""
                Return Path.GetFileName(FullPath)
            End Get
        End Property
        Public Property Status As String
    End Class

    ''' <summary>
    ''' Pairs a success flag with a message for one file during ConvertFiles.
    ''' </summary>
    Public Class ConvertResult
        Public Sub New(stat As Boolean, msg As String)
            Status = stat
            Message = msg
        End Sub
        Public Property [Status] As Boolean
        Public Property [Message] As String

    End Class
End Class
