' Stand-in for the Windows Task Scheduler COM library (taskschd.dll, namespace TaskScheduler), which
' these machines lack. Only the members that basTaskScheduler calls are here. The scheduler's store
' is the folder named by the environment variable TASKSCHD_DIR: each <name>.xml there is one task of
' the root folder, in the Task Scheduler's own XML form. A file <name>.running beside it marks the
' task as running.
Imports System.IO
Imports System.Xml.Linq

Namespace TaskScheduler

    ''' <summary>
    ''' The library's enum also has TASK_STATE_UNKNOWN 0 and TASK_STATE_QUEUED 2, which no task here
    ''' can report.
    ''' </summary>
    Public Enum _TASK_STATE
        TASK_STATE_DISABLED = 1
        TASK_STATE_READY = 3
        TASK_STATE_RUNNING = 4
    End Enum

    Public Enum _TASK_TRIGGER_TYPE2
        TASK_TRIGGER_EVENT = 0
        TASK_TRIGGER_TIME = 1
        TASK_TRIGGER_DAILY = 2
        TASK_TRIGGER_WEEKLY = 3
        TASK_TRIGGER_MONTHLY = 4
        TASK_TRIGGER_MONTHLYDOW = 5
        TASK_TRIGGER_IDLE = 6
        TASK_TRIGGER_REGISTRATION = 7
        TASK_TRIGGER_BOOT = 8
        TASK_TRIGGER_LOGON = 9
        TASK_TRIGGER_SESSION_STATE_CHANGE = 11
    End Enum

    Public Interface ITaskFolder
        Function GetTasks(flags As Integer) As List(Of IRegisteredTask)
        Function GetTask(path As String) As IRegisteredTask
    End Interface

    Public Interface IRegisteredTask
        ReadOnly Property Name As String
        ReadOnly Property State As _TASK_STATE
        ReadOnly Property NextRunTime As Date
        ReadOnly Property Definition As ITaskDefinition
    End Interface

    Public Interface ITaskDefinition
        ReadOnly Property Actions As List(Of IAction)
        ReadOnly Property Triggers As List(Of ITrigger)
    End Interface

    Public Interface IAction
    End Interface

    Public Interface IExecAction
        Inherits IAction
        ReadOnly Property Path As String
        ReadOnly Property Arguments As String
        ReadOnly Property WorkingDirectory As String
    End Interface

    Public Interface IRepetitionPattern
        ReadOnly Property Interval As String
        ReadOnly Property Duration As String
    End Interface

    Public Interface ITrigger
        ReadOnly Property Type As _TASK_TRIGGER_TYPE2
        ReadOnly Property StartBoundary As String
        ReadOnly Property EndBoundary As String
        ReadOnly Property Enabled As Boolean
        ReadOnly Property Repetition As IRepetitionPattern
    End Interface

    Public Interface IDailyTrigger
        Inherits ITrigger
        ReadOnly Property DaysInterval As Short
    End Interface

    Public Interface IWeeklyTrigger
        Inherits ITrigger
        ReadOnly Property WeeksInterval As Short
        ReadOnly Property DaysOfWeek As Short
    End Interface

    Public Interface IMonthlyTrigger
        Inherits ITrigger
        ReadOnly Property DaysOfMonth As Integer
        ReadOnly Property MonthsOfYear As Short
    End Interface

    Public Interface ILogonTrigger
        Inherits ITrigger
        ReadOnly Property UserId As String
    End Interface

    Public Class TaskScheduler

        ''' <summary>
        ''' This stub's Connect has an empty body, while the library's Connect reaches the Task
        ''' Scheduler service and throws when it cannot.
        ''' </summary>
        Public Sub Connect(serverName As Object, user As Object, domain As Object, password As Object)
            ' Nothing to connect to: the store is a local folder.
        End Sub

        Public Function GetFolder(path As String) As ITaskFolder
            ' The path is ignored and every call gives the TASKSCHD_DIR folder; the library
            ' returns the named folder and throws for one that does not exist.
            Return New TaskFolder(Environment.GetEnvironmentVariable("TASKSCHD_DIR"))
        End Function

    End Class

    Friend Class TaskFolder
        Implements ITaskFolder

        Private ReadOnly mFolder As String

        Public Sub New(folder As String)
            mFolder = folder
        End Sub

        ''' <summary>
        ''' flags is ignored here, so tasks marked hidden are listed too; the library returns them
        ''' only when TASK_ENUM_HIDDEN is in flags.
        ''' </summary>
        Public Function GetTasks(flags As Integer) As List(Of IRegisteredTask) Implements ITaskFolder.GetTasks
            Dim tasks As New List(Of IRegisteredTask)
            Dim files As String() = Directory.GetFiles(mFolder, "*.xml")
            Array.Sort(files, StringComparer.OrdinalIgnoreCase)
            For Each file As String In files
                tasks.Add(New RegisteredTask(file))
            Next
            Return tasks
        End Function

        Public Function GetTask(path As String) As IRegisteredTask Implements ITaskFolder.GetTask
            Dim file As String = IO.Path.Combine(mFolder, path.TrimStart("\"c) & ".xml")
            ' A missing task gives Nothing in this stub, whereas the library's GetTask throws.
            If Not IO.File.Exists(file) Then Return Nothing
            Return New RegisteredTask(file)
        End Function

    End Class

    Friend Class RegisteredTask
        Implements IRegisteredTask, ITaskDefinition

        Friend Shared ReadOnly Ns As XNamespace = "http://schemas.microsoft.com/windows/2004/02/mit/task"

        Private ReadOnly mFile As String
        Private ReadOnly mRoot As XElement

        Public Sub New(file As String)
            mFile = file
            mRoot = XDocument.Load(file).Root
        End Sub

        Public ReadOnly Property Name As String Implements IRegisteredTask.Name
            Get
                Return Path.GetFileNameWithoutExtension(mFile)
            End Get
        End Property

        Public ReadOnly Property State As _TASK_STATE Implements IRegisteredTask.State
            Get
                If Not ReadBoolean(mRoot.Element(Ns + "Settings"), "Enabled") Then Return _TASK_STATE.TASK_STATE_DISABLED
                If File.Exists(Path.ChangeExtension(mFile, ".running")) Then Return _TASK_STATE.TASK_STATE_RUNNING
                Return _TASK_STATE.TASK_STATE_READY
            End Get
        End Property

        ''' <summary>
        ''' The earliest next start of the enabled time, daily and weekly triggers; Date.MinValue
        ''' when there is none.
        ''' </summary>
        Public ReadOnly Property NextRunTime As Date Implements IRegisteredTask.NextRunTime
            Get
                ' Only enabled time, daily and weekly triggers count here, and EndBoundary,
                ' repetition and the days of a weekly trigger are ignored. The library's value
                ' comes from the service and follows the full schedule.
                Dim nextRun As Date = Date.MaxValue
                For Each trigger As Trigger In Triggers
                    If Not trigger.Enabled OrElse trigger.StartBoundary.Length = 0 Then Continue For
                    Dim start As Date = Date.Parse(trigger.StartBoundary)
                    Dim stepDays As Integer = 0
                    Select Case trigger.Type
                        Case _TASK_TRIGGER_TYPE2.TASK_TRIGGER_DAILY
                            stepDays = Math.Max(1, CInt(trigger.DaysInterval))
                        Case _TASK_TRIGGER_TYPE2.TASK_TRIGGER_WEEKLY
                            stepDays = 7 * Math.Max(1, CInt(trigger.WeeksInterval))
                        Case _TASK_TRIGGER_TYPE2.TASK_TRIGGER_TIME
                        Case Else
                            Continue For
                    End Select
                    If stepDays > 0 AndAlso start <= Now Then
                        start = start.AddDays(Math.Ceiling((Now - start).TotalDays / stepDays) * stepDays)
                        If start <= Now Then start = start.AddDays(stepDays)
                    End If
                    If start > Now AndAlso start < nextRun Then nextRun = start
                Next
                Return If(nextRun = Date.MaxValue, Date.MinValue, nextRun)
            End Get
        End Property

        Public ReadOnly Property Definition As ITaskDefinition Implements IRegisteredTask.Definition
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Actions As List(Of IAction) Implements ITaskDefinition.Actions
            Get
                Dim list As New List(Of IAction)
                ' Only Exec elements become actions here; the library also returns the task's
                ' other action kinds, such as COM handler actions.
                For Each exec As XElement In mRoot.Elements(Ns + "Actions").Elements(Ns + "Exec")
                    list.Add(New ExecAction(exec))
                Next
                Return list
            End Get
        End Property

        Public ReadOnly Property Triggers As List(Of ITrigger) Implements ITaskDefinition.Triggers
            Get
                Dim list As New List(Of ITrigger)
                For Each element As XElement In mRoot.Elements(Ns + "Triggers").Elements()
                    list.Add(New Trigger(element))
                Next
                Return list
            End Get
        End Property

        ''' <summary>
        ''' The text of a child element, "" when it is absent.
        ''' </summary>
        Friend Shared Function ReadText(parent As XElement, name As String) As String
            If parent Is Nothing OrElse parent.Element(Ns + name) Is Nothing Then Return ""
            Return parent.Element(Ns + name).Value.Trim
        End Function

        ''' <summary>
        ''' An Enabled-style flag, True unless the element says false.
        ''' </summary>
        Friend Shared Function ReadBoolean(parent As XElement, name As String) As Boolean
            Return Not ReadText(parent, name).Equals("false", StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>
        ''' The bit mask of the child elements of parent whose names are listed, first name 1.
        ''' </summary>
        Friend Shared Function ReadMask(parent As XElement, names As String()) As Short
            Dim mask As Integer = 0
            If parent Is Nothing Then Return 0
            For i As Integer = 0 To names.Length - 1
                If parent.Element(Ns + names(i)) IsNot Nothing Then mask = mask Or (1 << i)
            Next
            Return CShort(mask)
        End Function

    End Class

    Friend Class ExecAction
        Implements IExecAction

        Private ReadOnly mExec As XElement

        Public Sub New(exec As XElement)
            mExec = exec
        End Sub

        Public ReadOnly Property Path As String Implements IExecAction.Path
            Get
                Return RegisteredTask.ReadText(mExec, "Command")
            End Get
        End Property

        Public ReadOnly Property Arguments As String Implements IExecAction.Arguments
            Get
                Return RegisteredTask.ReadText(mExec, "Arguments")
            End Get
        End Property

        Public ReadOnly Property WorkingDirectory As String Implements IExecAction.WorkingDirectory
            Get
                Return RegisteredTask.ReadText(mExec, "WorkingDirectory")
            End Get
        End Property

    End Class

    ''' <summary>
    ''' One trigger element. The same object answers as each kind of trigger, as the library's own
    ''' trigger objects are cast by their Type.
    ''' </summary>
    Friend Class Trigger
        Implements IDailyTrigger, IWeeklyTrigger, IMonthlyTrigger, ILogonTrigger, IRepetitionPattern

        Private ReadOnly mTrigger As XElement

        Public Sub New(trigger As XElement)
            mTrigger = trigger
        End Sub

        Private ReadOnly Property Schedule(name As String) As XElement
            Get
                Return mTrigger.Element(RegisteredTask.Ns + name)
            End Get
        End Property

        ''' <summary>
        ''' Every trigger in this stub can be cast to any trigger interface, so a cast that does not
        ''' match Type succeeds here, where the library throws InvalidCastException.
        ''' </summary>
        Public ReadOnly Property Type As _TASK_TRIGGER_TYPE2 Implements ITrigger.Type
            Get
                Select Case mTrigger.Name.LocalName
                    Case "TimeTrigger"
                        Return _TASK_TRIGGER_TYPE2.TASK_TRIGGER_TIME
                    Case "CalendarTrigger"
                        If Schedule("ScheduleByWeek") IsNot Nothing Then Return _TASK_TRIGGER_TYPE2.TASK_TRIGGER_WEEKLY
                        If Schedule("ScheduleByMonth") IsNot Nothing Then Return _TASK_TRIGGER_TYPE2.TASK_TRIGGER_MONTHLY
                        If Schedule("ScheduleByMonthDayOfWeek") IsNot Nothing Then Return _TASK_TRIGGER_TYPE2.TASK_TRIGGER_MONTHLYDOW
                        Return _TASK_TRIGGER_TYPE2.TASK_TRIGGER_DAILY
                    Case "IdleTrigger"
                        Return _TASK_TRIGGER_TYPE2.TASK_TRIGGER_IDLE
                    Case "RegistrationTrigger"
                        Return _TASK_TRIGGER_TYPE2.TASK_TRIGGER_REGISTRATION
                    Case "BootTrigger"
                        Return _TASK_TRIGGER_TYPE2.TASK_TRIGGER_BOOT
                    Case "LogonTrigger"
                        Return _TASK_TRIGGER_TYPE2.TASK_TRIGGER_LOGON
                    Case "SessionStateChangeTrigger"
                        Return _TASK_TRIGGER_TYPE2.TASK_TRIGGER_SESSION_STATE_CHANGE
                End Select
                Return _TASK_TRIGGER_TYPE2.TASK_TRIGGER_EVENT
            End Get
        End Property

        Public ReadOnly Property StartBoundary As String Implements ITrigger.StartBoundary
            Get
                Return RegisteredTask.ReadText(mTrigger, "StartBoundary")
            End Get
        End Property

        Public ReadOnly Property EndBoundary As String Implements ITrigger.EndBoundary
            Get
                Return RegisteredTask.ReadText(mTrigger, "EndBoundary")
            End Get
        End Property

        Public ReadOnly Property Enabled As Boolean Implements ITrigger.Enabled
            Get
                Return RegisteredTask.ReadBoolean(mTrigger, "Enabled")
            End Get
        End Property

        Public ReadOnly Property Repetition As IRepetitionPattern Implements ITrigger.Repetition
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Interval As String Implements IRepetitionPattern.Interval
            Get
                Return RepetitionText("Interval")
            End Get
        End Property

        Public ReadOnly Property Duration As String Implements IRepetitionPattern.Duration
            Get
                Return RepetitionText("Duration")
            End Get
        End Property

        ''' <summary>
        ''' Repetition/name, Nothing when absent.
        ''' </summary>
        Private Function RepetitionText(name As String) As String
            Dim text As String = RegisteredTask.ReadText(Schedule("Repetition"), name)
            Return If(text.Length = 0, Nothing, text)
        End Function

        Public ReadOnly Property DaysInterval As Short Implements IDailyTrigger.DaysInterval
            Get
                Return CShort(Val(RegisteredTask.ReadText(Schedule("ScheduleByDay"), "DaysInterval")))
            End Get
        End Property

        Public ReadOnly Property WeeksInterval As Short Implements IWeeklyTrigger.WeeksInterval
            Get
                Return CShort(Val(RegisteredTask.ReadText(Schedule("ScheduleByWeek"), "WeeksInterval")))
            End Get
        End Property

        ''' <summary>
        ''' Sunday 1, Monday 2, ... Saturday 64.
        ''' </summary>
        Public ReadOnly Property DaysOfWeek As Short Implements IWeeklyTrigger.DaysOfWeek
            Get
                Dim week As XElement = Schedule("ScheduleByWeek")
                Return RegisteredTask.ReadMask(If(week Is Nothing, Nothing, week.Element(RegisteredTask.Ns + "DaysOfWeek")),
                    {"Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday"})
            End Get
        End Property

        ''' <summary>
        ''' Day 1 is bit 0, day 31 bit 30; "Last" is bit 31.
        ''' </summary>
        Public ReadOnly Property DaysOfMonth As Integer Implements IMonthlyTrigger.DaysOfMonth
            Get
                Dim month As XElement = Schedule("ScheduleByMonth")
                Dim mask As Integer = 0
                If month Is Nothing OrElse month.Element(RegisteredTask.Ns + "DaysOfMonth") Is Nothing Then Return 0
                For Each day As XElement In month.Element(RegisteredTask.Ns + "DaysOfMonth").Elements(RegisteredTask.Ns + "Day")
                    mask = mask Or (1 << If(day.Value.Trim = "Last", 31, CInt(day.Value) - 1))
                Next
                Return mask
            End Get
        End Property

        ''' <summary>
        ''' January 1, February 2, ... December 2048.
        ''' </summary>
        Public ReadOnly Property MonthsOfYear As Short Implements IMonthlyTrigger.MonthsOfYear
            Get
                Dim month As XElement = Schedule("ScheduleByMonth")
                Return RegisteredTask.ReadMask(If(month Is Nothing, Nothing, month.Element(RegisteredTask.Ns + "Months")),
                    {"January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December"})
            End Get
        End Property

        Public ReadOnly Property UserId As String Implements ILogonTrigger.UserId
            Get
                Return RegisteredTask.ReadText(mTrigger, "UserId")
            End Get
        End Property

    End Class

End Namespace
