''' <summary>
''' Carries a probe number and a visibility flag to event handlers; the constructor takes the flag
''' as Object and converts it with CBool, so Nothing gives False and a value that cannot be
''' converted throws InvalidCastException.
''' </summary>
Public Class ProbeVisibleEventArgs
  Inherits EventArgs

#Region " Feilds "
  Private m_Probe As Integer
  Private m_Visible As Boolean
#End Region

#Region " Properties "
  Public Property Probe() As Integer
    Get
      Return Me.m_Probe
    End Get
    Set(ByVal value As Integer)
      Me.m_Probe = value
    End Set
  End Property
  Public Property Visible() As Boolean
    Get
      Return Me.m_Visible
    End Get
    Set(ByVal value As Boolean)
      Me.m_Visible = value
    End Set
  End Property
#End Region

#Region " Constructor "
  Public Sub New(ByVal probe As Integer, ByVal visible As Object)
    Me.m_Probe = probe
    Me.m_Visible = CBool(visible)
  End Sub
#End Region

End Class
