' Stand-in for the Windows event log reader (System.Diagnostics.Eventing.Reader), which Mono lacks.
' Only the members that basTaskScheduler calls are here; compiled into the program, these types take
' the place of System.Core's. The Task Scheduler's log is the file history.csv in the folder named by
' the environment variable TASKSCHD_DIR, one event a line: "yyyy/MM/dd HH:mm:ss,<event id>,\<task name>".
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions

Namespace Global.System.Diagnostics.Eventing.Reader

    Public Enum PathType
        LogName = 1
        FilePath = 2
    End Enum

    Public Class EventLogQuery

        Friend ReadOnly TaskPath As String

        ''' <summary>
        ''' Keeps the task path that the XPath query names in Data[@Name='TaskName']="..." or '...'.
        ''' A query that this cannot read is refused, as the event log refuses malformed XPath.
        ''' </summary>
        Public Sub New(path As String, pathType As PathType, query As String)
            Dim found As Match = Regex.Match(query, "@Name='TaskName'\]=(""([^""]*)""|'([^']*)')\]\]$")
            If Not found.Success Then Throw New ArgumentException("The specified query is invalid.")
            TaskPath = found.Groups(2).Value & found.Groups(3).Value
        End Sub

    End Class

    Public Class EventRecord

        Public ReadOnly Property TimeCreated As Date?
        Public ReadOnly Property Id As Integer

        Friend Sub New(timeCreated As Date, id As Integer)
            Me.TimeCreated = timeCreated
            Me.Id = id
        End Sub

    End Class

    Public Class EventLogReader
        Implements IDisposable

        Private ReadOnly mEvents As New Queue(Of EventRecord)

        Public Sub New(eventQuery As EventLogQuery)
            Dim file As String = Path.Combine(Environment.GetEnvironmentVariable("TASKSCHD_DIR"), "history.csv")
            If Not IO.File.Exists(file) Then Return
            For Each line As String In IO.File.ReadAllLines(file)
                Dim fields As String() = line.Split({","c}, 3)
                If fields.Length < 3 OrElse fields(2).Trim <> eventQuery.TaskPath Then Continue For
                mEvents.Enqueue(New EventRecord(Date.ParseExact(fields(0).Trim, "yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture), CInt(fields(1))))
            Next
        End Sub

        ''' <summary>
        ''' The next event in file order, Nothing after the last.
        ''' </summary>
        Public Function ReadEvent() As EventRecord
            If mEvents.Count = 0 Then Return Nothing
            Return mEvents.Dequeue()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

End Namespace
