Imports System.Threading

''' -----------------------------------------------------------------------------
''' Project	 : HMI Light
''' Class	 : frmProgress
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' Zeigt einen Progressbar an
''' </summary>
''' <remarks>
''' </remarks>
''' -----------------------------------------------------------------------------
Public Class frmProgress
    Inherits System.Windows.Forms.Form

#Region "Member"
    ''' <summary>
    ''' Set only by the Cancel button and never cleared, so one click stays visible to every later
    ''' read of AbortPressed.
    ''' </summary>
    Private m_Abort As Boolean
#End Region

#Region "Konstruktor"
    ''' ----------------------------------------------------------------
    ''' <summary>
    ''' Konstruktor Ladebalken
    ''' </summary>
    ''' -----------------------------------------------------------------
    Public Sub New()
        MyBase.New()


        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Ladebalken Konstruktor
    ''' </summary>
    ''' <param name="Parent">Aktuelles Hauptfenster</param>
    ''' <param name="ProgessMax">Maximum des Ladebalkens</param>
    ''' -----------------------------------------------------------------------------
    Public Sub New(ByRef Parent As System.Windows.Forms.Form, ByVal ProgessMax As Integer)

        Try
            '------------------------------------------------------------------------
            ' Designerkompilat
            '------------------------------------------------------------------------
            InitializeComponent()

            '--------------
            ' Owner festlegen
            Me.Owner = Parent

            '-----------------------
            ' Ladebalken einstellen
            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = ProgessMax
            ProgressBar1.Value = 0

        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' The caller has to poll this while it works; clicking Cancel only sets the flag and stops
    ''' nothing by itself.
    ''' </summary>
    ReadOnly Property AbortPressed() As Boolean
        Get
            Return m_Abort
        End Get
    End Property
#End Region

#Region "Funktionen für Progressbar"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''  Erhöht den Progressbar um 1 ohne das Maximum zu überschreiten 
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub IncreaseProgressBar()
        ' Calls beyond Maximum are ignored, since a Value above Maximum throws
        ' ArgumentOutOfRangeException. This touches the control directly, so call it on the UI
        ' thread.
        If ProgressBar1.Value < ProgressBar1.Maximum Then
            ProgressBar1.Value += 1
        End If

    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Wert setzen wenn größer equal Minimum und kleiner Maximum
    ''' </summary>
    ''' <param name="Value">Wert für Progressbar</param>
    ''' -----------------------------------------------------------------------------
    Public Sub SetProgressBar(ByVal Value As Integer)
        ' Out-of-range values are dropped and the bar keeps its old position, e.g. with Maximum 10
        ' a call with 11 does nothing.
        If Value <= ProgressBar1.Maximum And Value >= ProgressBar1.Minimum Then
            ProgressBar1.Value = Value
        End If
    End Sub

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' Maximum und Value des ProgressBar thread-sicher setzen
    ''' </summary>
    ''' <param name="Maximum"></param>
    ''' <param name="Value"></param>
    ''' <remarks></remarks>
    ''' -----------------------------------------------------------------------------
    Public Sub SetProgressBar(ByVal Maximum As Integer, ByVal Value As Integer)
        ' From a worker thread the call is queued to the UI thread and returns without waiting for
        ' it.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New threadDelegate(Sub() SetProgressBar(Maximum, Value)))
        Else
            ' Maximum goes first so a Value above the old Maximum is accepted; Value must still
            ' lie between Minimum and the new Maximum.
            ProgressBar1.Maximum = Maximum
            ProgressBar1.Value = Value
        End If
    End Sub

#End Region

#Region "Click-Events"

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_Abort = True
    End Sub
#End Region

End Class
