Partial Public Class IniFile

  ''' <summary>
  ''' Columns of the group view (uCtrlNet), fields 1 to 23 (index 0 is unused): whether each is
  ''' shown (frmNetFild), its width and its 1-based position.
  ''' </summary>
  Public Class StrNetzFildHW4
    Public FildVisible(23) As Boolean
    Public FildWith(23) As Integer
    Public FildPos(23) As Integer
  End Class

  Public Shared StrNetzFild As New StrNetzFildHW4

End Class
