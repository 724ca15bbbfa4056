' Shows a device's manufacturing data and service text, and lets licensed users write the service
' text back to the device. The constructor calls InitForm, which loads the localized captions and
' then calls ReadServiceInfo to query the unit selected by StrTrv_.iMem over the shared serial
' port. Both the read and the OK write wait up to 8000 ms for the ComportIsUsed flag to clear,
' then claim the port, use it and release it; they also release it when an exception is caught.
Imports System.Threading
Imports System.Windows.Forms
Imports HW4.Command

Public Class frmExtraHW
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

	Structure StrHelpCode
		Dim ErrorNr As Integer
	End Structure
	Public Shared HW4ErrNr As StrHelpCode

	Public Shared meSNR As String
	Public Shared meUnit As String
#End Region

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

		' InitForm must run after InitializeComponent because it sets text on the controls created
		' there. It also reads from the device, so the form opens only after that read finishes or
		' times out.
		Call InitForm()

    End Sub

    'Hinzufügungen nach InitializeComponent()

    Private Sub InitForm()
		Try

			Me.Text = Var.ini.ReadLanguageFile("[form.Programming]", "000048")
			BtnOK.Text = Var.ini.ReadLanguageFile("[form.Programming]", "000069")
			BtnCancel.Text = Var.ini.ReadLanguageFile("[form.Programming]", "000070")
			BtnHelp.Text = Var.ini.ReadLanguageFile("[form.Programming]", "000071")


			lblProdDateDesc.Text = Var.ini.ReadLanguageFile("[form.Programming]", "000080")
			lblProgDateDesc.Text = Var.ini.ReadLanguageFile("[form.Programming]", "000081")
			lblFileNameDesc.Text = Var.ini.ReadLanguageFile("[form.Programming]", "000082")
			lblServiceInfo.Text = Var.ini.ReadLanguageFile("[form.Programming]", "000083")
			TabPage2.Text = Var.ini.ReadLanguageFile("[form.Programming]", "000084")

			ReadServiceInfo()

			' Without the WriteToDevice right, OK stays disabled even if the licence check in
			' ReadServiceInfo would allow writing.
			If meRight(eUserRights.WriteToDevice) = False Then
				BtnOK.Enabled = False
			End If

		Catch ex As Exception
			Event_Logg(ex.Message, ex.StackTrace)
		End Try

    End Sub

	Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
		Try
			Me.close()
		Catch ex As Exception
			Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Sub

	Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
		Try

			' For any other licence ID nothing is sent and the form simply closes.
			If StrLiscense.ByLiscenseID = 99 Or StrLiscense.ByLiscenseID = 98 Or StrLiscense.ByLiscenseID = 1 Then

				' Polls for up to 8000 ms and pumps messages so the UI stays responsive. When the
				' timeout expires it falls through, and the claim below decides whether the port
				' can be used.
				Dim ExpTime As New Timeout(8000)
				Do While ComportIsUsed = True
					If ExpTime.Expired Then Exit Do
					Application.DoEvents()
				Loop

				Dim bComUsed As Boolean
				'---------------------------------------
				SyncLock Me
					bComUsed = ComportIsUsed
					If ComportIsUsed = False Then
						ComportIsUsed = True
					End If
				End SyncLock
				'---------------------------------------
				If bComUsed = False Then
					Dim udtCommSettings As Protocol.tsCommSettings
					udtCommSettings = ini.GetComSettings(StrTrv_.iMem)
					udtCommSettings.MasterOnly = False

					Cmd.WriteServiceInfo(udtCommSettings, StrUnit(StrTrv_.iMem).sUnitID, StrUnit(StrTrv_.iMem).byUnitAddress, txtServiceInfo.Text)
					' The port is released only after the write returns, and the write's return
					' code is not checked.
					ComportIsUsed = False
				End If
			End If


			Me.Close()

		Catch ex As Exception
			Event_Logg(ex.Message, ex.StackTrace)
			' Frees the port after a failure so later callers do not wait out the timeout.
			ComportIsUsed = False
		End Try
	End Sub


	Private Sub BtnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHelp.Click
		Try
			Hw4Help.ShowDocument(Hw4Help.Category.Properties_HygroLogNT_Service)
		Catch ex As Exception
			Event_Logg(ex.Message, ex.StackTrace)
		End Try

	End Sub

	Private Sub ReadServiceInfo()
		Try
			Dim bComUsed As Boolean
			Dim MFG As New Command.tsMFG

			Dim ExpTime As New Timeout(8000)
			Do While ComportIsUsed = True
				If ExpTime.Expired Then Exit Do
				Application.DoEvents()
			Loop

			'---------------------------------------
			SyncLock Me
				bComUsed = ComportIsUsed
				If ComportIsUsed = False Then
					ComportIsUsed = True
				End If
			End SyncLock
			'---------------------------------------
			If bComUsed = False Then
				Dim udtCommSettings As Protocol.tsCommSettings
				udtCommSettings = ini.GetComSettings(StrTrv_.iMem)
				udtCommSettings.MasterOnly = False
				' If this read fails, the date and file-name labels keep their designer text.
				' Format "d" gives the short date in the current culture.
				If Cmd.ReadMFG(udtCommSettings, StrUnit(StrTrv_.iMem).sUnitID, StrUnit(StrTrv_.iMem).byUnitAddress, MFG) = Command.eCode.SUCCESS Then
					lblProdDate.Text = Format(MFG.ProductionDate, "d")
					lblProgDate.Text = Format(MFG.ProgrammingDate, "d")
					lblFileName.Text = MFG.ProgrammingFile
				End If

				Dim strServieInfo As String = ""
				' The service text is read separately, so its failure leaves the text box
				' unchanged while the manufacturing labels may already be filled.
				If Cmd.ReadServiceInfo(udtCommSettings, StrUnit(StrTrv_.iMem).sUnitID, StrUnit(StrTrv_.iMem).byUnitAddress, strServieInfo) = Command.eCode.SUCCESS Then
					txtServiceInfo.Text = strServieInfo
				End If
				' Licences other than 99, 98 or 1 get a read-only view.
				If StrLiscense.ByLiscenseID = 99 Or StrLiscense.ByLiscenseID = 98 Or StrLiscense.ByLiscenseID = 1 Then
				Else
					txtServiceInfo.Enabled = False
					BtnOK.Enabled = False
				End If
				ComportIsUsed = False
			End If

		Catch ex As Exception
			Event_Logg(ex.Message, ex.StackTrace)
			ComportIsUsed = False
		End Try

	End Sub

End Class
