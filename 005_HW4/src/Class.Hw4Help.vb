''' <summary>
''' Opens the help viewer for a given screen or device category. The category's enum name is read as
''' a key from the [HELP] section of the language file through Var.INI. If the value contains an
''' underscore, it is replaced by the name of a matching file in the viewer's folder, and any text
''' after the first space is carried along as context. HelpViewer.exe is started with the result,
''' which is also returned; Nothing is returned when the viewer or the key is missing.
''' </summary>
Public Class Hw4Help

    Public Enum Category
        HW4_StartForm
        HW4_MainForm
        HW4_User
        HW4_Registration
        HW4_License
        HW4_Options
        HW4_AlarmSettings
        HW4_AlarmTable
        HW4_Logging
        HW4_Calc
        HW4_Chart
        Properties_HygroclipAlarm
        Properties_HygroClipDI
        Properties_Flex
        Properties_HF3
        Properties_HF4
        Properties_HP21
        Properties_HF5
        Properties_HP22
        Properties_HF6
        Properties_HF7
        Properties_HF8
        Properties_XB
        Properties_XA
        Properties_EWHS
        Properties_HygroMetMP
        Properties_HL20
        Properties_HM77
        Properties_HP23
        Properties_HygroStat
        Properties_RoPCB
        Properties_HygroLogNT
        Properties_HygroLogNT2
        Properties_HygroLogNT_Service
        Properties_HFM53
        Properties_TF5
        Properties_HygroLabC1
        Properties_HC2AWUSB
        Properties_HC2LOGRC
        Properties_LowDp
        Properties_AWD
        Properties_PF4
        Properties_AZHL
        Properties_CRP
        Properties_CRP1
        Properties_HS5
        Properties_AwTherm
        Logg_RoPCB
        Logg_HL20
        Logg_HP23
        Logg_HygroLogNT
        Logg_HC2LOGRC
        Logg_AZHL
        Explorer_HygroLogNT
        Adjust
        Adjust2
        AdjustLowDp
        AdjustPF4
        AdjustAZHL
        AdjustCRP
    End Enum

    Public Shared Function ShowDocument(ByVal cat As Category) As String

        Dim hfile As String = String.Format("{0}/Help/HelpViewer.exe", Var.AppDirectory)
        Dim ImageNr As String

        Try
            ' Without the viewer executable nothing is launched and Nothing is returned.
            If Not System.IO.File.Exists(HFILE) Then Return Nothing

            ImageNr = Var.INI.ReadLanguageFile("[HELP]", [Enum].GetName(GetType(Category), CAT)).Trim()
            If ImageNr = "" Then Return Nothing

            Try
                If ImageNr.Contains("_") Then
                    Dim CONTEXT As String = ""
                    If ImageNr.Contains(" ") Then
                        ' For example, "Doc_1 topic" gives context "topic" and prefix "Doc", so a
                        ' file "Doc_3.chm" yields "Doc_3.chm topic".
                        CONTEXT = ImageNr.Substring(ImageNr.IndexOf(" ")).Trim()
                    End If
                    Dim prefix As String = ImageNr.Substring(0, ImageNr.LastIndexOf("_")).Trim()
                    ' The loop never stops early, so the last matching name in directory order
                    ' wins; with no match the key value is kept as it is.
                    For Each file As String In System.IO.Directory.GetFiles(System.IO.Path.GetDirectoryName(HFILE))
                        If System.IO.Path.GetFileName(file).StartsWith(prefix) Then
                            ImageNr = System.IO.Path.GetFileName(file)
                            If CONTEXT <> "" Then ImageNr &= " " & CONTEXT
                        End If
                    Next
                End If
            Catch ex As Exception
                ' If the directory scan throws, the raw key value is used instead.
                ImageNr = Var.INI.ReadLanguageFile("[HELP]", [Enum].GetName(GetType(Category), CAT)).Trim()
            End Try

            System.Diagnostics.Process.Start(HFILE, ImageNr)

        Catch ex As Exception
        End Try

        ' This is returned even if starting the viewer failed, and it is Nothing if the error came
        ' before ImageNr was assigned.
        Return ImageNr

    End Function


End Class
