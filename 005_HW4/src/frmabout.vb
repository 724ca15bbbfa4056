Imports System.Reflection

Public Class frmabout


    Private Sub frmabout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Me.setAbout()

        Catch ex As Exception

            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Me.Close()
    End Sub


    Private Sub setAbout()
        Try
            LblVers.Text = Var.INI.ReadLanguageFile("[form.frmAbout]", "000001") & " " & Var.GetHW4Version()
            LblC.Text = String.Format(FileVersionInfo.GetVersionInfo(Assembly.GetExecutingAssembly.Location).LegalCopyright, Now.Year)

            LblName.Text = Var.INI.ReadLanguageFile("[form.frmAbout]", "000002")
            lblID.Text = Var.INI.ReadLanguageFile("[form.frmAbout]", "000003")
            BtnOK.Text = Var.INI.ReadLanguageFile("[form.frmAbout]", "000004")
            Dim sTranslatedBy As String = Var.INI.ReadLanguageFile("[form.frmAbout]", "000005").Trim()
            ' If the translator entry is empty or only whitespace, the label is hidden instead of
            ' showing a blank caption.
            If String.IsNullOrEmpty(sTranslatedBy) Then
                lblTranslated.Visible = False
            Else
                lblTranslated.Text = sTranslatedBy
            End If
            Panel1.Visible = IniFile.StrHW4Set.OEM

            If IniFile.StrHW4Set.OEM Then
                If LblC.Text.StartsWith("BRASATRA") Then
                    LblC.Text = LblC.Text.Remove(0, 9)
                End If
                Me.BackgroundImage = Nothing
            End If
            ' Each part is zero-padded: for example, ID 5, serial 1234 and key 42 give "05
            ' 00001234 00042".
            LblIDAnsw.Text = Format(IniFile.StrLiscense.ByLiscenseID, "00") & " " & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000") & " " & Format(IniFile.StrLiscense.lLiscenseKey, "00000")
            ' When serial plus ID is zero, for example when both are unset, the name and ID rows
            ' are both hidden.
            If IniFile.StrLiscense.lLiscenseSNR + IniFile.StrLiscense.ByLiscenseID = 0 Then
                LblName.Visible = False
                lblNameAnsw.Visible = False
                lblID.Visible = False
                LblIDAnsw.Visible = False
            End If
            lblNameAnsw.Text = IniFile.StrLiscense.sLiscenseUser
            ' The label is cleared first, so an ID that matches none of the checks below leaves
            ' the type blank.
            Lbl_Type.Text = ""

            If IniFile.StrLiscense.ByLiscenseID = 1 Then Lbl_Type.Text = "Supervisor"
            If IniFile.StrLiscense.ByLiscenseID = 5 Then Lbl_Type.Text = "Trial"
            If IniFile.StrLiscense.ByLiscenseID = 20 Then Lbl_Type.Text = "Lite"
            If IniFile.StrLiscense.ByLiscenseID = 24 Then Lbl_Type.Text = "Edition"
            If IniFile.StrLiscense.ByLiscenseID = 64 Then Lbl_Type.Text = "Professional"
            If IniFile.StrLiscense.ByLiscenseID = 86 Then Lbl_Type.Text = "Professional AW Quick"
            If IniFile.StrLiscense.ByLiscenseID = 88 Then Lbl_Type.Text = "Professional OPC"
            If IniFile.StrLiscense.ByLiscenseID = 90 Then Lbl_Type.Text = "OEM  Edition"
            If IniFile.StrLiscense.ByLiscenseID = 98 Then Lbl_Type.Text = "Production EX"
            If IniFile.StrLiscense.ByLiscenseID = 99 Then Lbl_Type.Text = "Production"
            ' For ID 12, Var.HW4IsValidated is checked each time the form is shown, and the type
            ' text turns red when validation fails.
            If IniFile.StrLiscense.ByLiscenseID = 12 Then
                If Var.HW4IsValidated() Then
                    Lbl_Type.Text = "Validated"
                Else
                    Lbl_Type.ForeColor = System.Drawing.Color.Red
                    Lbl_Type.Text = "not Validated"
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
End Class
