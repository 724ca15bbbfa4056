Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' The alarm file (*.al2, XML) that the alarm list shows: one entry per reported alarm, written by
''' the alarm engine and acknowledged from the alarm list. Old entries move to archive files
''' named HW4AlarmsYYYYMMDD.al2 beside it.
''' </summary>
Partial Public Class Alarm

    Public Class AlarmFileEntry
        ''' <summary>
        ''' The values follow the columns of the alarm list, whose index is cast to SortMode.
        ''' </summary>
        Public Enum SortMode
            StartTime = 0
            EndTime = 1
            Text = 2
            CancelTime = 3
            CancelName = 4
            CancelText = 5
            DeviceName = 6
            DeviceDescription = 7
            DeviceAddress = 8
            SerialNumber = 9
            ProbeNumber = 10
            ProbeDescription = 11
            MeasureValue = 12
            AlarmLimit = 13
            ProbeSerialNumber = 14
            Duration = 15
            MinValue = 16
            MaxValue = 17
        End Enum

        Public Property StartTime As Date
        Public Property EndTime As Date
        Public Property Ended As Boolean
        Public Property Text As String = ""
        Public Property Details As String = ""
        Public Property Priority As eAlarmLevel
        Public Property Type As AlarmType
        Public Property SchemaName As String = ""
        Public Property Canceled As Boolean
        Public Property CancelTime As Date
        Public Property CancelName As String = ""
        Public Property CancelText As String
        ''' <summary>"X" for alarms of HW4 itself, without a device.</summary>
        Public Property DeviceID As Char = "X"c
        Public Property DeviceType As Integer
        Public Property DeviceDescription As String = ""
        ''' <summary>-1: no address.</summary>
        Public Property DeviceAddress As Integer = -1
        Public Property SerialNumber As String = ""
        ''' <summary>Zero-based probe; -1: alarm of the whole device.</summary>
        Public Property ProbeNumber As Integer = -1
        Public Property ProbeDescription As String = ""
        Public Property ProbeSerialNumber As String = ""
        Public Property MeasureValue As String = ""
        ''' <summary>NaN: the alarm has no limit.</summary>
        Public Property AlarmLimit As Single = Single.NaN
        ''' <summary>Single.MaxValue / Single.MinValue: no value yet.</summary>
        Public Property MinValue As Single = Single.MaxValue
        Public Property MaxValue As Single = Single.MinValue

        ''' <summary>Position of the entry in the file, kept while the list is sorted.</summary>
        <XmlIgnore()> Public Property OrigListIndex As Integer = -1

        <XmlIgnore()> Public ReadOnly Property Duration As TimeSpan
            Get
                If Ended Then Return EndTime - StartTime
                Return TimeSpan.Zero
            End Get
        End Property

        Public Shared Property CurrentSortMode As SortMode = SortMode.StartTime

        ''' <summary>
        ''' Comparison for List.Sort by CurrentSortMode, ascending; equal values keep the start
        ''' time order.
        ''' </summary>
        Public Shared Function Sort(ByVal x As AlarmFileEntry, ByVal y As AlarmFileEntry) As Integer
            Dim r As Integer
            Select Case CurrentSortMode
                Case SortMode.EndTime : r = Date.Compare(x.EndTime, y.EndTime)
                Case SortMode.Text : r = String.Compare(x.Text, y.Text)
                Case SortMode.CancelTime : r = Date.Compare(x.CancelTime, y.CancelTime)
                Case SortMode.CancelName : r = String.Compare(x.CancelName, y.CancelName)
                Case SortMode.CancelText : r = String.Compare(x.CancelText, y.CancelText)
                Case SortMode.DeviceName
                    r = x.DeviceID.CompareTo(y.DeviceID)
                    If r = 0 Then r = x.DeviceType.CompareTo(y.DeviceType)
                Case SortMode.DeviceDescription : r = String.Compare(x.DeviceDescription, y.DeviceDescription)
                Case SortMode.DeviceAddress : r = x.DeviceAddress.CompareTo(y.DeviceAddress)
                Case SortMode.SerialNumber : r = String.Compare(x.SerialNumber, y.SerialNumber)
                Case SortMode.ProbeNumber : r = x.ProbeNumber.CompareTo(y.ProbeNumber)
                Case SortMode.ProbeDescription : r = String.Compare(x.ProbeDescription, y.ProbeDescription)
                Case SortMode.MeasureValue : r = String.Compare(x.MeasureValue, y.MeasureValue)
                Case SortMode.AlarmLimit : r = x.AlarmLimit.CompareTo(y.AlarmLimit)
                Case SortMode.ProbeSerialNumber : r = String.Compare(x.ProbeSerialNumber, y.ProbeSerialNumber)
                Case SortMode.Duration : r = x.Duration.CompareTo(y.Duration)
                Case SortMode.MinValue : r = x.MinValue.CompareTo(y.MinValue)
                Case SortMode.MaxValue : r = x.MaxValue.CompareTo(y.MaxValue)
            End Select
            If r = 0 Then r = Date.Compare(x.StartTime, y.StartTime)
            Return r
        End Function

        ''' <summary>
        ''' The same alarm in another copy of the file: same start, device, probe and text.
        ''' </summary>
        Friend Function IsSameAlarm(ByVal other As AlarmFileEntry) As Boolean
            Return other IsNot Nothing AndAlso other.StartTime = Me.StartTime AndAlso other.SerialNumber = Me.SerialNumber AndAlso
                   other.ProbeNumber = Me.ProbeNumber AndAlso other.Text = Me.Text
        End Function

        ''' <summary>
        ''' Takes a measured value into the minimum and maximum of the alarm.
        ''' </summary>
        Friend Sub AddValue(ByVal value As Single)
            If Single.IsNaN(value) Then Exit Sub
            If value < MinValue Then MinValue = value
            If value > MaxValue Then MaxValue = value
        End Sub
    End Class

    Public Class AlarmInfoEventArgs
        Inherits EventArgs

        Public Property Entry As AlarmFileEntry

        Public Sub New(ByVal entry As AlarmFileEntry)
            Me.Entry = entry
        End Sub
    End Class

    Public Class AlarmFile
        Public Event FileHasChanged(ByVal sender As Object, ByVal e As EventArgs)

        Private Const ArchivPrefix As String = "HW4Alarms"
        Private Shared ReadOnly FileLock As New Object
        Private Shared m_Serializer As XmlSerializer

        Private m_FileName As String
        Private m_Alarms As New List(Of AlarmFileEntry)
        Private WithEvents m_Watcher As FileSystemWatcher

        Public Sub New(ByVal fileName As String)
            m_FileName = fileName
        End Sub

        Public ReadOnly Property FileName As String
            Get
                Return m_FileName
            End Get
        End Property

        Public ReadOnly Property Alarms As List(Of AlarmFileEntry)
            Get
                Return m_Alarms
            End Get
        End Property

        Public Shared ReadOnly Property DefaultFileName As String
            Get
                Return Path.Combine(IniFile.StrHW4Set.AlarmFilePath, ArchivPrefix & ".al2")
            End Get
        End Property

        Public ReadOnly Property FirstAlarm As Date
            Get
                If m_Alarms.Count = 0 Then Return Date.MinValue
                Return m_Alarms.Min(Function(a) a.StartTime)
            End Get
        End Property

        Public ReadOnly Property LastAlarm As Date
            Get
                If m_Alarms.Count = 0 Then Return Date.MinValue
                Return m_Alarms.Max(Function(a) a.StartTime)
            End Get
        End Property

        Private Shared ReadOnly Property Serializer As XmlSerializer
            Get
                If m_Serializer Is Nothing Then m_Serializer = New XmlSerializer(GetType(List(Of AlarmFileEntry)), New XmlRootAttribute("AlarmFile"))
                Return m_Serializer
            End Get
        End Property

        ''' <summary>
        ''' Reads the file. A missing file gives an empty list and True; a file that cannot be
        ''' read leaves the list as it was and gives False.
        ''' </summary>
        Public Function Load() As Boolean
            Try
                m_Alarms = ReadEntries(m_FileName)
                Return True
            Catch ex As IOException
                ' being written just now; the next change event reads it again
                Return False
            Catch ex As Exception
                Var.Event_Logg(ex.Message, ex.StackTrace)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads an alarm file of the old text format (*.alr) through clAlarm. The entries are only
        ''' shown; the old file is not changed.
        ''' </summary>
        Public Sub ImportOldFileFormat()
            Dim old As New clAlarm
            old.LoadAlarmFromDisk(m_FileName)
            m_Alarms = New List(Of AlarmFileEntry)
            For Each a As clAlarm.tsAlertInfo In old.sAlertInfo
                Dim e As New AlarmFileEntry
                e.StartTime = a.StartTime
                e.Ended = (a.Status = clAlarm.eAlarmStatus.ENDED)
                e.EndTime = a.EndTime
                e.Canceled = a.Canceled
                e.CancelTime = a.CancelTime
                e.CancelName = a.CancelName
                If a.CancelText IsNot Nothing Then e.CancelText = String.Join(vbCrLf, a.CancelText)
                e.Text = a.AlarmText
                e.Details = a.AlarmDetails
                e.Priority = CType(CInt(a.AlarmLevel), eAlarmLevel)
                e.DeviceDescription = a.DeviceDescription
                e.SerialNumber = a.SerialNumber
                e.DeviceID = a.DeviceID
                e.DeviceType = a.DeviceType
                e.DeviceAddress = a.DeviceAddress
                e.ProbeNumber = a.ProbeNumber
                e.ProbeDescription = a.ProbeDescription
                e.ProbeSerialNumber = a.ProbeSerialNumber
                e.MeasureValue = a.ProbeValue
                e.AlarmLimit = a.ProbeAlarmValue
                e.OrigListIndex = m_Alarms.Count
                m_Alarms.Add(e)
            Next
        End Sub

        ''' <summary>
        ''' Raises FileHasChanged whenever the file is written, also by another HW4 window.
        ''' </summary>
        Public Sub StartMonitoring()
            Dim dir As String = Path.GetDirectoryName(Path.GetFullPath(m_FileName))
            If Not Directory.Exists(dir) Then Exit Sub
            m_Watcher = New FileSystemWatcher(dir, Path.GetFileName(m_FileName))
            m_Watcher.NotifyFilter = NotifyFilters.LastWrite Or NotifyFilters.Size Or NotifyFilters.FileName
            m_Watcher.EnableRaisingEvents = True
        End Sub

        Private Sub m_Watcher_Changed(ByVal sender As Object, ByVal e As FileSystemEventArgs) Handles m_Watcher.Changed, m_Watcher.Created
            RaiseEvent FileHasChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Marks entry index of the file as acknowledged now by the current user and adds text to
        ''' its acknowledge text. False when the file is busy or the entry does not exist.
        ''' </summary>
        Public Shared Function ConfirmItemInFile(ByVal fileName As String, ByVal index As Integer, ByVal text As String) As Boolean
            Try
                SyncLock FileLock
                    Dim list As List(Of AlarmFileEntry) = ReadEntries(fileName)
                    If index < 0 OrElse index >= list.Count Then Return False
                    Dim e As AlarmFileEntry = list(index)
                    e.Canceled = True
                    e.CancelTime = Now
                    e.CancelName = Var.sMeName
                    If String.IsNullOrEmpty(e.CancelText) Then e.CancelText = text Else e.CancelText &= vbCrLf & text
                    WriteEntries(fileName, list)
                End SyncLock
                Return True
            Catch ex As IOException
                Return False
            End Try
        End Function

        ''' <summary>
        ''' The archive files beside the default alarm file, oldest first.
        ''' </summary>
        Public Shared Function GetArchivFiles() As List(Of String)
            Dim dir As String = Path.GetDirectoryName(DefaultFileName)
            If Not Directory.Exists(dir) Then Return New List(Of String)
            ' "?" also matches no character, so the length sorts out the default file.
            Dim files As New List(Of String)(Directory.GetFiles(dir, ArchivPrefix & "????????.al2"))
            files.RemoveAll(Function(f) Path.GetFileNameWithoutExtension(f).Length <> ArchivPrefix.Length + 8)
            files.Sort()
            Return files
        End Function

        ''' <summary>
        ''' Appends an entry to the file (created if missing) and gives its index.
        ''' </summary>
        Friend Shared Function AppendEntry(ByVal fileName As String, ByVal entry As AlarmFileEntry) As Integer
            SyncLock FileLock
                Dim list As List(Of AlarmFileEntry) = ReadEntries(fileName)
                list.Add(entry)
                WriteEntries(fileName, list)
                Return list.Count - 1
            End SyncLock
        End Function

        ''' <summary>
        ''' Writes end, values and the end state of entry into its copy in the file. The
        ''' acknowledgement stored in the file is kept and copied back into entry.
        ''' </summary>
        Friend Shared Sub UpdateEntry(ByVal fileName As String, ByVal entry As AlarmFileEntry)
            SyncLock FileLock
                Dim list As List(Of AlarmFileEntry) = ReadEntries(fileName)
                For i As Integer = list.Count - 1 To 0 Step -1
                    If list(i).IsSameAlarm(entry) Then
                        entry.Canceled = list(i).Canceled
                        entry.CancelTime = list(i).CancelTime
                        entry.CancelName = list(i).CancelName
                        entry.CancelText = list(i).CancelText
                        list(i) = entry
                        WriteEntries(fileName, list)
                        Exit For
                    End If
                Next
            End SyncLock
        End Sub

        ''' <summary>
        ''' Moves ended entries older than monthsBeforeArchive months, and the oldest ended ones
        ''' above maxCount, into today's archive file.
        ''' </summary>
        Friend Shared Sub Archive(ByVal fileName As String, ByVal monthsBeforeArchive As Integer, ByVal maxCount As Integer)
            SyncLock FileLock
                Dim list As List(Of AlarmFileEntry) = ReadEntries(fileName)
                Dim limit As Date = If(monthsBeforeArchive > 0, Now.AddMonths(-monthsBeforeArchive), Date.MinValue)
                Dim tooMany As Integer = If(maxCount > 0, list.Count - maxCount, 0)
                Dim moved As New List(Of AlarmFileEntry)
                For Each e As AlarmFileEntry In list
                    If e.Ended AndAlso (e.StartTime < limit OrElse moved.Count < tooMany) Then moved.Add(e)
                Next
                If moved.Count = 0 Then Exit Sub
                Dim archivName As String = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(fileName)), ArchivPrefix & Format(Now, "yyyyMMdd") & ".al2")
                Dim archiv As List(Of AlarmFileEntry) = ReadEntries(archivName)
                archiv.AddRange(moved)
                WriteEntries(archivName, archiv)
                list.RemoveAll(Function(e) moved.Contains(e))
                WriteEntries(fileName, list)
            End SyncLock
        End Sub

        Private Shared Function ReadEntries(ByVal fileName As String) As List(Of AlarmFileEntry)
            Dim list As List(Of AlarmFileEntry)
            If Not File.Exists(fileName) OrElse New FileInfo(fileName).Length = 0 Then
                list = New List(Of AlarmFileEntry)
            Else
                Using fs As New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.Read)
                    list = CType(Serializer.Deserialize(fs), List(Of AlarmFileEntry))
                End Using
            End If
            For i As Integer = 0 To list.Count - 1
                list(i).OrigListIndex = i
            Next
            Return list
        End Function

        Private Shared Sub WriteEntries(ByVal fileName As String, ByVal list As List(Of AlarmFileEntry))
            Dim dir As String = Path.GetDirectoryName(Path.GetFullPath(fileName))
            If Not Directory.Exists(dir) Then Directory.CreateDirectory(dir)
            Using fs As New FileStream(fileName, FileMode.Create, FileAccess.Write, FileShare.None)
                Serializer.Serialize(fs, list)
            End Using
        End Sub
    End Class

End Class
