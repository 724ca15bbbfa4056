''' <summary>
''' Builds a fixed tree of six category roots and fills four of them (SCHEMA, ALARM, TIME, EVENT)
''' with the schemas, user alarms, time profiles and event profiles held in Settings, keeping each
''' object in its node's Tag. Settings must be assigned before InitTree runs. UpdateNodeNames later
''' re-reads names from tagged profile objects so renamed items show their new text. AfterSelect
''' turns a selection into a NodeSelected event whose sender is either a root key string or the
''' selected node's Tag object, so handlers must test the sender's type.
''' </summary>
Public Class AlarmTreeView
    Inherits System.Windows.Forms.TreeView


    'Define the Event 
    Event NodeSelected As EventHandler


    ''' <summary>
    ''' InitTree reads this without a Nothing check, so a missing Settings throws on the first
    ''' collection access; the exception is only logged, leaving just the six root nodes.
    ''' </summary>
    Private m_Settings As Alarm.AlarmSettings
    Public Property Settings() As Alarm.AlarmSettings
        Get
            Return m_Settings
        End Get
        Set(ByVal value As Alarm.AlarmSettings)
            m_Settings = value
        End Set
    End Property

    Public Sub New()
    End Sub


    Public Sub InitTree()


        Try

            ' Clearing first lets InitTree be called again without duplicating branches; the keys
            ' given here are what Nodes.Item, AddNode and AfterSelect look the roots up by.
            Me.Nodes.Clear()
            Me.Nodes.Add("SETTING", uCtrlAlarmConfig.LNG("$001Setting"))
            Me.Nodes.Add("DEVICE", uCtrlAlarmConfig.LNG("$006Geräte zuweisen"))
            Me.Nodes.Add("SCHEMA", uCtrlAlarmConfig.LNG("$002Schema"))
            Me.Nodes.Add("ALARM", uCtrlAlarmConfig.LNG("$003Alarm"))
            Me.Nodes.Add("TIME", uCtrlAlarmConfig.LNG("$004Time"))
            Me.Nodes.Add("EVENT", uCtrlAlarmConfig.LNG("$005Event"))

            'Hinzufügen der Schemas
            If Not Me.Settings.AlarmSchemas Is Nothing Then
                Dim n As TreeNode
                For Each Schema As Alarm.AlarmSchema In Me.Settings.AlarmSchemas
                    n = New TreeNode(Schema.Name)
                    n.Tag = Schema
                    Me.Nodes.Item("SCHEMA").Nodes.Add(n)
                Next
            End If

            'Hinzufügen der Alarme
            If Not Me.Settings.UserAlarms Is Nothing Then
                Dim n As TreeNode
                For Each Alarm As Alarm.UserAlarm In Me.Settings.UserAlarms
                    n = New TreeNode(Alarm.Name)
                    n.Tag = Alarm
                    Me.Nodes.Item("ALARM").Nodes.Add(n)
                Next
            End If

            'Hinzufügen der Zeitprofile
            If Not Me.Settings.TimeProfiles Is Nothing Then
                Dim n As TreeNode
                For Each Profil As Alarm.TimeProfil In Me.Settings.TimeProfiles
                    ' Profiles with an ID of zero or below are left out of the tree; the event
                    ' profiles below use the same filter.
                    If Profil.ID > 0 Then
                        n = New TreeNode(Profil.Name)
                        n.Tag = Profil
                        Me.Nodes.Item("TIME").Nodes.Add(n)
                    End If

                Next
            End If

            'Hinzufügen der Events
            If Not Me.Settings.EventProfiles Is Nothing Then
                Dim n As TreeNode
                For Each Profil As Alarm.EventProfil In Me.Settings.EventProfiles
                    If Profil.ID > 0 Then
                        n = New TreeNode(Profil.Name)
                        n.Tag = Profil
                        Me.Nodes.Item("EVENT").Nodes.Add(n)
                    End If

                Next
            End If

            Me.ExpandAll()

        Catch er As Exception
            Var.Event_Logg(er.Message, er.StackTrace)
        End Try
    End Sub

    Public Sub UpdateNodeNames()
        Try
            For Each n As TreeNode In Me.Nodes
                Me.UpdateNodeNames(n)
            Next
        Catch er As Exception
            Var.Event_Logg(er.Message, er.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Depth-first walk: only nodes whose Tag is a ProfilBase get their text refreshed from the
    ''' Tag's Name through a late-bound call, so untagged root nodes keep their captions.
    ''' </summary>
    Private Sub UpdateNodeNames(ByVal node As TreeNode)

        If Not node.Tag Is Nothing Then
            If TypeOf (node.Tag) Is Alarm.ProfilBase Then
                node.Text = node.Tag.Name
            End If
        End If

        For Each n As TreeNode In node.Nodes
            UpdateNodeNames(n)
        Next
    End Sub

    ''' <summary>
    ''' key must match one of the root keys from InitTree; an unknown key makes Nodes(key) return
    ''' Nothing and the call throws, with no catch here.
    ''' </summary>
    Public Sub AddNode(ByVal key As String, ByVal Name As String, ByVal Tag As Object)
        Dim n As TreeNode = New TreeNode(Name)
        n.Tag = Tag
        Me.Nodes(key).Nodes.Add(n)
    End Sub

    Private Sub AlarmTreeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles MyBase.AfterSelect
        ' Root nodes carry no Tag, so their key string is sent as sender; a child added with a
        ' Nothing Tag matches none of the roots and raises no event.
        If e.Node.Tag Is Nothing Then
            'Falls ein Namespace node angeklickt wird, muss der Text gesendet werden.
            If e.Node Is Me.Nodes.Item("SETTING") Then
                RaiseEvent NodeSelected("SETTING", New System.EventArgs)
            End If
            If e.Node Is Me.Nodes.Item("DEVICE") Then
                RaiseEvent NodeSelected("DEVICE", New System.EventArgs)

            End If
            If e.Node Is Me.Nodes.Item("SCHEMA") Then
                RaiseEvent NodeSelected("SCHEMA", New System.EventArgs)
            End If
            If e.Node Is Me.Nodes.Item("ALARM") Then
                RaiseEvent NodeSelected("ALARM", New System.EventArgs)
            End If

            If e.Node Is Me.Nodes.Item("TIME") Then
                RaiseEvent NodeSelected("TIME", New System.EventArgs)
            End If

            If e.Node Is Me.Nodes.Item("EVENT") Then
                RaiseEvent NodeSelected("EVENT", New System.EventArgs)
            End If

        Else
            ' For child nodes the Tag object itself is the sender, for example an AlarmSchema for
            ' a node under SCHEMA.
            RaiseEvent NodeSelected(e.Node.Tag, New System.EventArgs)
        End If

    End Sub

End Class
