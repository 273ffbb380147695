' Lists the scheduled tasks in the root folder of the local Task Scheduler through its COM
' interop, and reads their history from the TaskScheduler operational event log. pGetTaskInfo
' drives the listing. It loads the exclusion list once through pGetTaskNameToExclusion, turns each
' kept task into a pinfTaskScheduler row and, when asked, calls pGetTaskName2History for each
' row's history and latest run time. pGetTaskName2Detail fills the actions and triggers of a
' single task for a detail view. The exclusion list and the display colours persist as Shift-JIS
' text files in the settings folder, written by pSaveTaskNameToExclusion and pGetSaveColorSetting.
' Each public function starts at eRetCode.failed, catches its own errors and shows a message box
' only when bolMessagePut is True.
Imports System.Diagnostics.Eventing.Reader
Imports System.IO
Imports System.Reflection
Module basTaskScheduler

    ''' <summary>
    ''' Only these three states get their own label in pGetTaskStatusIdToName; any other state
    ''' number from the service falls to the Other label.
    ''' </summary>
    Public Enum TASK_STATE
        TASK_STATE_DISABLED = 1
        TASK_STATE_READY = 3
        TASK_STATE_RUNNING = 4
    End Enum
    Public Enum TASK_TRIGGER_TYPE
        TASK_TRIGGER_EVENT = 0
        TASK_TRIGGER_TIME = 1
        TASK_TRIGGER_DAILY = 2
        TASK_TRIGGER_WEEKLY = 3
        TASK_TRIGGER_MONTHLY = 4
        TASK_TRIGGER_MONTHLY_DOW = 5
        TASK_TRIGGER_IDLE = 6
        TASK_TRIGGER_REGIT = 7
        TASK_TRIGGER_BOOT = 8
        TASK_TRIGGER_LOGON = 9
        TASK_TRIGGER_SESSEION = 10
    End Enum

    ''' <summary>
    ''' Holds a Color and a matching Brush for each display role. In this module the brushes are
    ''' assigned only in the eGet branch of pGetSaveColorSetting, built from the colours, so a brush
    ''' shows the colour it had at the last load.
    ''' </summary>
    Public Structure pinfColorSetting
        Public colTaskActionSt_Fore As System.Drawing.Color '表示色:処理中 (Fore)
        Public colTaskActionSt_Back As System.Drawing.Color '表示色:処理中 (back)
        Public colTaskCompleted_Fore As System.Drawing.Color '表示色:完了 (Fore)
        Public colTaskCompleted_Back As System.Drawing.Color '表示色:完了 (back)
        Public colTaskRunning_Fore As System.Drawing.Color '表示色:最新 (Fore)
        Public colTaskRunning_Back As System.Drawing.Color '表示色:最新 (back)
        Public colDayToDay_Fore As System.Drawing.Color '表示色:本日(Fore)
        Public colDayToDay_Back As System.Drawing.Color '表示色:本日(back)
        Public colDayPrev1_Fore As System.Drawing.Color '表示色:前日(Fore)
        Public colDayPrev1_Back As System.Drawing.Color '表示色:前日(back)
        Public colDayPrev2_Fore As System.Drawing.Color '表示色:前前日(Fore)
        Public colDayPrev2_Back As System.Drawing.Color '表示色:前前日(back)

        Public brushTaskActionSt_Fore As Brush  '表示色:処理中 (Fore)
        Public brushTaskActionSt_Back As Brush    '表示色:処理中 (back)
        Public brushTaskCompleted_Fore As Brush    '表示色:完了 (Fore)
        Public brushTaskCompleted_Back As Brush    '表示色:完了 (back)
        Public brushTaskRunning_Fore As Brush    '表示色:最新 (Fore)
        Public brushTaskRunning_Back As Brush    '表示色:最新 (back)
        Public brushDayToDay_Fore As Brush    '表示色:本日(Fore)
        Public brushDayToDay_Back As Brush    '表示色:本日(back)
        Public brushDayPrev1_Fore As Brush    '表示色:前日(Fore)
        Public brushDayPrev1_Back As Brush    '表示色:前日(back)
        Public brushDayPrev2_Fore As Brush    '表示色:前前日(Fore)
        Public brushDayPrev2_Back As Brush    '表示色:前前日(back)

    End Structure

    ''' <summary>
    ''' pGetTaskName2Detail fills the path, arguments and working folder from an exec action and
    ''' sets the three Integer counters to 0; the other fields are not assigned in this module.
    ''' </summary>
    Public Structure pinfTaskAction
        Public intActionNum As Integer
        Public intActionCallNo As Integer
        Public intCallNoNum As Integer
        Public lngSortNo As Long
        Public strFileNm As String
        Public strArguments As String
        Public strFolderwk As String
        Public bolCallSub As Boolean
        Public lngAllNum As Long
    End Structure

    ''' <summary>
    ''' One row per task. intStatusId is the raw service state, intPutStatusId its two-digit code
    ''' and strStatus the label carrying that code as a prefix. datNextTime and datTurnNew get a
    ''' far-future placeholder when there is no value.
    ''' </summary>
    Public Structure pinfTaskScheduler
        Public strTaskName As String
        Public intStatusId As Integer
        Public intPutStatusId As Integer
        Public strStatus As String
        Public datTurnNew As DateTime
        Public datNextTime As DateTime
        Public infTaskHis As List(Of pinfTaskSchedulerHis)
        Public infAction As List(Of pinfTaskAction)
        Public infTrigger As List(Of pinfTaskTrigger)
        Public strMsgErr As String
    End Structure

    ''' <summary>
    ''' One event log record for a task: datTrun is the record's creation time, intActionId the
    ''' event ID and strActionName the text from pGetTaskHisActionIdToName; strActionCommand is set
    ''' to empty text here.
    ''' </summary>
    Public Structure pinfTaskSchedulerHis
        Public strTaskName As String
        Public datTrun As DateTime
        Public intActionId As Integer
        Public strActionName As String
        Public strActionCommand As String
    End Structure

    ''' <summary>
    ''' One trigger as shown in the detail view: the type name without its TASK_TRIGGER_ prefix,
    ''' start and end text cut by GetTime, and a readable detail string with repetition appended.
    ''' </summary>
    Public Structure pinfTaskTrigger
        Public strTriggerType As String
        Public strStart As String
        Public strEnd As String
        Public bolEffective As Boolean
        Public strDetail As String
        Public intDaysInterval As Integer
        Public strRepetitionInterval As String
        Public strRepetitionDuration As String
    End Structure


    ''' <summary>
    ''' The two-digit prefix of every status label equals its rPutStatusId, so a plain string sort
    ''' of labels orders Running (00), Ready (05), Other (07), Invalid (09).
    ''' </summary>
    Public Const pMSG_TASK_RUNNING As String = "00.Running  :"

    ''' <summary>
    ''' pGetTaskHisActionIdToName returns these same constants for events 100, 102 and 322, so
    ''' callers can compare history names against them.
    ''' </summary>
    Public Const pMSG_TASK_ACTION_STARTED As String = "Task Started"
    Public Const pMSG_TASK_ACTION_COMPLETED As String = "Task Completed"
    Public Const pMSG_TASK_ACTION_RUNNING As String = "Instance already Running"
    ''' <summary>
    ''' Joined with the settings folder by pAdd_PathFileNet; the file holds one task name per line.
    ''' </summary>
    Private Const mFILE_TASK_EXCLUSION As String = "lstTaskExclusion.txt"
    Private mFILE_TASK_NAME_EXCLUSION As String = "setTaskNameExclusion.txt"

    Public pMSG_INVALID_YMD As String = "99/99/99" '無効な年月日データ
    Public pbolChangeColor As Boolean = False

    ''' <summary>
    ''' Maps a TaskScheduler event ID to a short English text; IDs without a Case get "-".
    ''' </summary>
    Public Function pGetTaskHisActionIdToName(ByVal intId As Integer) As String

        Select Case intId
            Case 100
                Return pMSG_TASK_ACTION_STARTED
            Case 101
                Return "Task Start Failed"
            Case 102
                Return pMSG_TASK_ACTION_COMPLETED
            Case 107
                Return "Task triggered on scheduler"
            Case 108
                Return "Task triggered on event"
            Case 110
                Return "Task triggered by user"
            Case 111
                Return "Task terminated"
            Case 118
                Return "Task triggered by computer startup"
            Case 119
                Return "Task triggered on logon"
            Case 129
                '129	Windows によってタスク プロセスが作成されました。
                Return "Create Task Process"
            Case 140
                Return "Task registration updated"
            Case 142
                Return "Task Invalid"
            Case 200
                Return "Action Started"
            Case 201
                Return "Action Completed"
            Case 202
                Return "Task Failed"
            Case 203
                Return "Task Cancelled"
            Case 322
                Return pMSG_TASK_ACTION_RUNNING
            Case 329
                Return "Task stopping due to timeout reached"
            Case 400
                Return "Task Registered"
            Case 500
                Return "Task Deleted"
            Case 600
                Return "Task Disabled"
            Case 700
                Return "Task Enabled"
            Case Else

        End Select

        ' Reached only from Case Else, since every listed Case returns.
        Return "-"

    End Function

    ''' <summary>
    ''' スケジュールのステータスを文字列にする
    ''' </summary>
    ''' <param name="intId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pGetTaskStatusIdToName(ByVal intId As Integer, ByRef rPutStatusId As Integer, ByRef rbolStateExecute As Boolean) As String

        ' Each Case sets the label and rPutStatusId together; for example state 3 gives "05.Ready
        ' :" with 5, and state 4 gives the running label with 0 and rbolStateExecute True.
        pGetTaskStatusIdToName = "07.Other    :"
        rbolStateExecute = False

        ' States 0 and 2 are not in TASK_STATE, so they fall into Other. Only TASK_STATE_RUNNING sets
        ' rbolStateExecute.
        Select Case intId
            Case TASK_STATE.TASK_STATE_READY
                pGetTaskStatusIdToName = "05.Ready    :"
                rPutStatusId = 5
            Case TASK_STATE.TASK_STATE_RUNNING
                pGetTaskStatusIdToName = pMSG_TASK_RUNNING
                rPutStatusId = 0
                rbolStateExecute = True
            Case TASK_STATE.TASK_STATE_DISABLED
                rPutStatusId = 9
                pGetTaskStatusIdToName = "09.Invalid  :"
            Case Else
                rPutStatusId = 7
                pGetTaskStatusIdToName = "07.Other    :"
        End Select

        Return pGetTaskStatusIdToName
    End Function
    ''' <summary>
    ''' スケジュース・ジョブを一覧設定する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pGetTaskInfo(ByVal bolStateRunnning As Boolean, ByVal bolHisGet As Boolean, ByRef rinfTask As List(Of pinfTaskScheduler), ByVal bolMessagePut As Boolean) As eRetCode
        ' Returns ok only when at least one task was kept; an empty result with no error still
        ' returns failed.
        Dim StrMsg As String = ""
        ' A new service object per call; Connect with all arguments missing connects to the local
        ' computer as the current user.
        Dim taskService = New TaskScheduler.TaskScheduler()
        Dim rootFolderPath = "\"
        Dim bolPut As Boolean = False
        Dim bolStateExecute As Boolean = False
        Dim infTask As pinfTaskScheduler = Nothing
        Dim datInit As DateTime

        ' datInit is passed ByRef to pGetTaskName2History for each task, so after every call it
        ' holds that task's latest run time and is copied into datTurnNew.
        datInit = "2000/01/01"
        pGetTaskInfo = eRetCode.failed

        ' Cleared before connecting, so a caller never sees rows from an earlier call.
        rinfTask.Clear()
        Dim taskFolder As TaskScheduler.ITaskFolder
        ' Read once per call, before the loop, not once per task.
        Dim lstExclusionTaskNames As List(Of String) = pGetTaskNameToExclusion()

        Try

            taskService.Connect(Missing.Value, Missing.Value, Missing.Value, Missing.Value)
            taskFolder = taskService.GetFolder(rootFolderPath)

            ' Flag 0 lists the tasks in the root folder only, without hidden tasks; subfolders are
            ' not visited.
            For Each task As TaskScheduler.IRegisteredTask In taskFolder.GetTasks(0)
                Dim state = task.State
                bolPut = False
                bolStateExecute = False
                ' infTask is one structure reused for every task; Add stores a copy, so later
                ' changes do not alter rows already added. infAction, infTrigger and strMsgErr are
                ' not set in this loop.
                infTask.strTaskName = task.Name
                ' The check is upper-cased, so any task whose name contains the text in any letter
                ' case is skipped.
                If infTask.strTaskName.ToUpper.IndexOf("ONEDRIVE") > -1 Then Continue For
                ' A task named in the exclusion list (lstTaskExclusion.txt) is never listed either.
                If lstExclusionTaskNames.Contains(infTask.strTaskName) Then Continue For


                infTask.intStatusId = pIn2Number(state)
                infTask.strStatus = pGetTaskStatusIdToName(infTask.intStatusId, infTask.intPutStatusId, bolStateExecute)
                ' When NextRunTime gives empty text, the far-future placeholder is stored so rows
                ' without a next run still hold a date.
                If pIn2String(task.NextRunTime, False, "", False).Length = 0 Then
                    infTask.datNextTime = "2099/12/31"
                Else
                    infTask.datNextTime = task.NextRunTime
                End If


                ' When bolStateRunnning is True, only running tasks are kept. Otherwise every
                ' task that is not skipped is kept.
                If bolStateRunnning = False Then
                    bolPut = True
                Else
                    If bolStateExecute = False Then Continue For
                    bolPut = True
                End If

                If bolPut = False Then Continue For


                ' A fresh list per row is needed: the structure copy in rinfTask keeps a reference
                ' to the list, so a shared list would be shared by every row.
                infTask.infTaskHis = New List(Of pinfTaskSchedulerHis)

                ' Without history the latest run gets the far-future placeholder instead of an
                ' event log time.
                If bolHisGet = False Then
                    infTask.infTaskHis.Clear()
                    infTask.datTurnNew = "2099/12/31"
                Else
                    pRetVal = pGetTaskName2History(infTask.strTaskName, infTask.infTaskHis, datInit, bolMessagePut)
                    ' Disabled tasks get the placeholder even when their history holds events.
                    If infTask.intStatusId = TASK_STATE.TASK_STATE_DISABLED Then
                        infTask.datTurnNew = "2099/12/31"
                    Else
                        infTask.datTurnNew = datInit
                    End If
                End If

                rinfTask.Add(infTask)


            Next

            ' Leaves with failed when every task was skipped or the folder is empty.
            If rinfTask.Count = 0 Then Exit Function

            pGetTaskInfo = eRetCode.ok
        Catch ex As Exception
            StrMsg = "pGetTaskInfo.でエラーがありました"
            StrMsg = StrMsg & vbCrLf & " " & ex.Message
            If bolMessagePut = False Then
            Else
                MessageBox.Show(StrMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If

        End Try

    End Function

    ''' <summary>
    ''' Loads the actions and triggers of one task in the root folder into rInfTask. A missing task
    ''' leaves a message in strMsgErr and failed; ok is set only after both loops finish.
    ''' </summary>
    Public Function pGetTaskName2Detail(ByVal strTaskName As String, ByRef rInfTask As pinfTaskScheduler, ByVal bolMessagePut As Boolean) As eRetCode
        Dim StrMsg As String = ""
        Dim taskService = New TaskScheduler.TaskScheduler()
        Dim rootFolderPath = "\"
        Dim infActionWk As pinfTaskAction = Nothing
        Dim infTriggerWk As pinfTaskTrigger = Nothing
        pGetTaskName2Detail = eRetCode.failed

        ' The record is reset before connecting, so on any failure the caller gets empty lists
        ' rather than data from an earlier task.
        With rInfTask
            .strTaskName = strTaskName
            .intStatusId = 0
            .strStatus = ""
            .datTurnNew = DateTime.Now
            .infTaskHis = New List(Of pinfTaskSchedulerHis)
            .infAction = New List(Of pinfTaskAction)
            .infTrigger = New List(Of pinfTaskTrigger)
            .infTaskHis.Clear()
            .infAction.Clear()
            .infTrigger.Clear()
        End With

        Dim taskFolder As TaskScheduler.ITaskFolder
        Dim objTask As TaskScheduler.IRegisteredTask
        Try

            taskService.Connect(Missing.Value, Missing.Value, Missing.Value, Missing.Value)
            taskFolder = taskService.GetFolder(rootFolderPath)
            objTask = taskFolder.GetTask(strTaskName)
            If objTask Is Nothing Then
                rInfTask.strMsgErr = "指定のタスクは存在しませんでした. : " & strTaskName
                Exit Function
            End If

            With rInfTask
                ' Only exec actions are collected; action kinds that are not IExecAction are
                ' passed over.
                For Each objAction As TaskScheduler.IAction In objTask.Definition.Actions
                    If TypeOf objAction Is TaskScheduler.IExecAction Then
                        Dim execAction As TaskScheduler.IExecAction = CType(objAction, TaskScheduler.IExecAction)
                        ' infActionWk is reused for every action; Add stores a copy, and each
                        ' field used is set again on every pass.
                        infActionWk.intActionNum = 0
                        infActionWk.intActionCallNo = 0
                        infActionWk.intCallNoNum = 0
                        infActionWk.strFileNm = pIn2String(execAction.Path, False, "", False)
                        infActionWk.strArguments = pIn2String(execAction.Arguments, False, "", False)
                        infActionWk.strFolderwk = pIn2String(execAction.WorkingDirectory, False, "", False)

                        .infAction.Add(infActionWk)
                    End If

                Next

                For Each objTrigger As TaskScheduler.ITrigger In objTask.Definition.Triggers
                    ' The enum member name loses its prefix, so TASK_TRIGGER_DAILY is stored as
                    ' "DAILY".
                    infTriggerWk.strTriggerType = objTrigger.Type.ToString.Replace("TASK_TRIGGER_", "")
                    ' Boundaries are ISO date-time text with a T before the time; GetTime keeps
                    ' the part from the T, for example "T08:30:00".
                    infTriggerWk.strStart = GetTime(pIn2String(objTrigger.StartBoundary, False, "", False))
                    infTriggerWk.strEnd = GetTime(pIn2String(objTrigger.EndBoundary, False, "", False))
                    infTriggerWk.bolEffective = objTrigger.Enabled
                    infTriggerWk.intDaysInterval = 0
                    infTriggerWk.strRepetitionInterval = ""
                    infTriggerWk.strRepetitionDuration = ""

                    ' Interval and duration are duration strings in the same ISO form, such as
                    ' "PT1H"; Nothing becomes empty text so the Length checks below work.
                    Dim repPattern As TaskScheduler.IRepetitionPattern = objTrigger.Repetition
                    infTriggerWk.strRepetitionInterval = If(repPattern.Interval Is Nothing, "", repPattern.Interval)
                    infTriggerWk.strRepetitionDuration = If(repPattern.Duration Is Nothing, "", repPattern.Duration)


                    ' Builds a readable detail per trigger type; only daily, weekly, monthly,
                    ' logon and one-time triggers get specific text.
                    Select Case objTrigger.Type
                        Case TaskScheduler._TASK_TRIGGER_TYPE2.TASK_TRIGGER_DAILY
                            Dim dailyTrigger As TaskScheduler.IDailyTrigger = CType(objTrigger, TaskScheduler.IDailyTrigger)
                            infTriggerWk.strDetail = "毎日 : " & pIn2String(dailyTrigger.DaysInterval, False, "", False) & " 日間隔"


                        Case TaskScheduler._TASK_TRIGGER_TYPE2.TASK_TRIGGER_WEEKLY
                            Dim weeklyTrigger As TaskScheduler.IWeeklyTrigger = CType(objTrigger, TaskScheduler.IWeeklyTrigger)
                            ' WeeksInterval is shown as a number and DaysOfWeek is turned into day
                            ' names by GetDaysOfWeekText.
                            infTriggerWk.strDetail = "毎週 : " &
                                                    pIn2String(weeklyTrigger.WeeksInterval, False, "", False) & " 週間隔" & " / 曜日 :" &
                                                     GetDaysOfWeekText(pIn2Number(weeklyTrigger.DaysOfWeek) _
                                                                       )

                        Case TaskScheduler._TASK_TRIGGER_TYPE2.TASK_TRIGGER_MONTHLY
                            Dim monthlyTrigger As TaskScheduler.IMonthlyTrigger = CType(objTrigger, TaskScheduler.IMonthlyTrigger)

                            ' Bit d-1 of DaysOfMonth marks day d; a value of 5 has bits 0 and 2
                            ' set, so the text is "1,3". Only days 1 to 31 are tested, and
                            ' MonthsOfYear is shown as a raw number.
                            infTriggerWk.strDetail = "毎月 : " & String.Join(",", Enumerable.Range(1, 31).Where(Function(d) (monthlyTrigger.DaysOfMonth And (1 << (d - 1))) <> 0)) & " 日 / 月 : " & pIn2String(monthlyTrigger.MonthsOfYear, False, "", False)

                        Case TaskScheduler._TASK_TRIGGER_TYPE2.TASK_TRIGGER_LOGON
                            Dim logonTrigger As TaskScheduler.ILogonTrigger = CType(objTrigger, TaskScheduler.ILogonTrigger)
                            infTriggerWk.strDetail = "ログオン時 / ユーザー: " & pIn2String(logonTrigger.UserId, False, "", False)

                        Case TaskScheduler._TASK_TRIGGER_TYPE2.TASK_TRIGGER_TIME
                            infTriggerWk.strDetail = "指定時刻のみ"

                        Case Else
                            ' Other trigger types show only their type value after the notice
                            ' text.
                            infTriggerWk.strDetail = "詳細情報未対応 : " & pIn2String(objTrigger.Type, False, "", False)

                    End Select

                    ' Repetition interval and duration are appended only when present, so a
                    ' trigger without repetition keeps just its type detail.
                    If infTriggerWk.strRepetitionInterval.Length = 0 Then
                    Else
                        infTriggerWk.strDetail &= " / 繰り返し : " & infTriggerWk.strRepetitionInterval
                    End If
                    If infTriggerWk.strRepetitionDuration.Length = 0 Then
                    Else
                        infTriggerWk.strDetail &= " / 継続 : " & infTriggerWk.strRepetitionDuration
                    End If

                    ' infTriggerWk is reused too; every field except strDetail is reset above, and
                    ' strDetail is set in each Case.
                    .infTrigger.Add(infTriggerWk)
                Next
                pGetTaskName2Detail = eRetCode.ok
            End With
        Catch ex As Exception
            StrMsg = "pGetTaskName2Detail.でエラーがありました"
            StrMsg = StrMsg & vbCrLf & " " & ex.Message
            If bolMessagePut = False Then
            Else
                MessageBox.Show(StrMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If
        Finally
        End Try

    End Function
    ''' <summary>
    ''' Returns the trimmed input when it holds no T; otherwise returns the upper-cased text from
    ''' the first T on, so "t09:00" becomes "T09:00" and empty input gives empty text.
    ''' </summary>
    Private Function GetTime(strIn As String) As String
        GetTime = strIn.Trim
        Dim idxP As Integer = strIn.ToUpper.IndexOf("T")

        strIn = strIn.ToUpper
        If idxP = -1 Then
        Else
            GetTime = strIn.Substring(idxP)
        End If


    End Function
    ' 曜日のビットをすべて取り出す関数
    Private Function GetDaysOfWeekText(intDaysValue As Integer) As String
        Dim daysOfWeek As New List(Of String)

        If (intDaysValue And 1) <> 0 Then daysOfWeek.Add("日") ' Sunday
        If (intDaysValue And 2) <> 0 Then daysOfWeek.Add("月") ' Monday
        If (intDaysValue And 4) <> 0 Then daysOfWeek.Add("火") ' Tuesday
        If (intDaysValue And 8) <> 0 Then daysOfWeek.Add("水") ' Wednesday
        If (intDaysValue And 16) <> 0 Then daysOfWeek.Add("木") ' Thursday
        If (intDaysValue And 32) <> 0 Then daysOfWeek.Add("金") ' Friday
        If (intDaysValue And 64) <> 0 Then daysOfWeek.Add("土") ' Saturday

        Return String.Join("・", daysOfWeek)
    End Function

    ''' <summary>
    ''' スケジュース・ジョブを 名前より履歴を一覧設定する
    ''' </summary>
    ''' <param name="strTaskName">タスク名</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pGetTaskName2History(ByVal strTaskName As String, ByRef rInfHis As List(Of pinfTaskSchedulerHis), ByRef rdatTrunNew As DateTime, ByVal bolMessagePut As Boolean) As eRetCode

        'タスク履歴表示
        Dim StrMsg As String = ""
        ' The name may carry a label prefix: everything up to the first colon is dropped, so
        ' "05.Ready    :Backup" gives "Backup". Without a colon IndexOf is -1 and the Substring
        ' keeps the whole name.
        Dim intFwk As Integer = strTaskName.IndexOf(":")
        Dim infHisWk As pinfTaskSchedulerHis
        Dim datInit As DateTime
        Dim datStartedNew As DateTime
        Dim datEventNew As DateTime
        pGetTaskName2History = eRetCode.failed

        datInit = "2000/01/01"
        datStartedNew = datInit
        datEventNew = datInit


        ' Reset first, so on an error or an empty log the caller gets an empty list and the
        ' starting date.
        rInfHis.Clear()
        rdatTrunNew = datInit

        Try
            strTaskName = strTaskName.Substring(intFwk + 1, strTaskName.Length - intFwk - 1).Trim

            ' The XPath filter matches the provider and a TaskName equal to a backslash plus the
            ' name, which is the path of a task in the root folder; the match is on the whole
            ' path.
            Dim query = New EventLogQuery("Microsoft-Windows-TaskScheduler/Operational", PathType.LogName,
                 $"*[System[Provider[@Name='Microsoft-Windows-TaskScheduler'] and (EventID>0)]]
                                     and *[EventData[Data[@Name='TaskName']=""\{strTaskName}""]]")


            Using reader = New EventLogReader(query)
                Dim logRecord As EventRecord = Nothing
                Do

                    logRecord = reader.ReadEvent()
                    If logRecord Is Nothing Then Exit Do
                    infHisWk.strActionCommand = ""
                    infHisWk.datTrun = logRecord.TimeCreated.Value
                    infHisWk.intActionId = logRecord.Id
                    infHisWk.strActionName = pGetTaskHisActionIdToName(infHisWk.intActionId)

                    ' Event 100 is the task start, so its newest time is tracked apart from the
                    ' newest time of any event.
                    If infHisWk.intActionId = 100 Then
                        If infHisWk.datTrun > datStartedNew Then
                            datStartedNew = infHisWk.datTrun
                        End If
                    ElseIf infHisWk.intActionId = 200 Then

                    End If
                    ' Tracks the newest event of any ID as the fallback for tasks with no start
                    ' event.
                    If infHisWk.datTrun > datEventNew Then
                        datEventNew = infHisWk.datTrun
                    End If

                    rInfHis.Add(infHisWk)
                Loop

            End Using

            ' No records leaves failed and rdatTrunNew at the starting date.
            If rInfHis.Count = 0 Then Exit Function
            ' A start event is preferred; with none, the newest event of any kind is used.
            If datStartedNew = datInit Then
                rdatTrunNew = datEventNew
            Else
                rdatTrunNew = datStartedNew
            End If

            pGetTaskName2History = eRetCode.ok

        Catch ex As Exception
            StrMsg = "GetTaskName2History.でエラーがありました"
            StrMsg = StrMsg & vbCrLf & " " & ex.Message
            If bolMessagePut = False Then
            Else
                MessageBox.Show(StrMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If
        End Try

    End Function


    ''' <summary>
    '''  タスク名をカレント・フォルダより取得する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pGetTaskNameToExclusion() As List(Of String)
        Dim lstExclusionTaskNames As List(Of String)
        Dim strAppSetteing As String = pGetFolderAppSetting()
        Dim strPathFileExclusion As String = pAdd_PathFileNet(strAppSetteing, mFILE_TASK_EXCLUSION)
        lstExclusionTaskNames = New List(Of String)
        Try
            If File.Exists(strPathFileExclusion) Then
                ' Read and written as Shift-JIS, so names in Japanese round-trip through the file.
                lstExclusionTaskNames.AddRange(File.ReadAllLines(strPathFileExclusion, System.Text.Encoding.GetEncoding("Shift-JIS")))
            End If
        Catch ex As Exception

        End Try
        pGetTaskNameToExclusion = lstExclusionTaskNames
    End Function

    ''' <summary>
    '''  除外タスクを保存する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pSaveTaskNameToExclusion(ByVal strTaskName As String) As eRetCode
        Dim lstExclusionTaskNames As List(Of String)
        Dim strPathFileExclusion As String
        pSaveTaskNameToExclusion = eRetCode.failed
        lstExclusionTaskNames = pGetTaskNameToExclusion()
        Try
            strPathFileExclusion = pAdd_PathFileNet(pGetFolderAppSetting(), mFILE_TASK_EXCLUSION)
            If Not lstExclusionTaskNames.Contains(strTaskName) Then lstExclusionTaskNames.Add(strTaskName)
            File.WriteAllLines(strPathFileExclusion, lstExclusionTaskNames, System.Text.Encoding.GetEncoding("Shift-JIS"))
            pSaveTaskNameToExclusion = eRetCode.ok
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    '''  色合わせ保存のデフォルト値
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pSetColorDefault() As pinfColorSetting
        ' Sets only the twelve colours; the brushes stay Nothing until pGetSaveColorSetting loads
        ' with eGet.
        Dim infColorSettingWk As pinfColorSetting
        infColorSettingWk = New pinfColorSetting
        With infColorSettingWk
            .colTaskActionSt_Fore = Color.Blue '表示色:処理中 (Fore)
            .colTaskActionSt_Back = Color.Yellow '表示色:処理中 (back)
            .colTaskCompleted_Fore = Color.Blue '表示色:完了 (Fore)
            .colTaskCompleted_Back = Color.LightGray '表示色:完了 (back)
            .colTaskRunning_Fore = Color.Red '表示色:最新 (Fore)
            .colTaskRunning_Back = Color.Yellow '表示色:最新 (back)
            .colDayToDay_Fore = Color.Black '表示色:本日(Fore)
            .colDayToDay_Back = Color.LightBlue '表示色:本日(back)
            .colDayPrev1_Fore = Color.Black '表示色:前日(Fore)
            .colDayPrev1_Back = Color.LightGreen '表示色:前日(back)
            .colDayPrev2_Fore = Color.Black '表示色:前前日(Fore)
            .colDayPrev2_Back = Color.LightCyan '表示色:前前日(back)
        End With
        Return infColorSettingWk

    End Function

    ''' <summary>
    '''  色が保存されている
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function pGetSaveColorSetting(ByVal bolGet As eGetSave, ByRef rInfColor As pinfColorSetting) As eRetCode
        Dim fs As StreamWriter
        Dim strAppSetteing As String = pGetFolderAppSetting()
        Dim strPathFileColor As String
        Dim frs As StreamReader
        Dim strBuf As String
        Dim iPos As Integer = 0
        Dim strent As String
        Dim strValue As String = ""
        ' The file name is the value from pGetApp2RouteExecuteName plus "_ColorSetting.ini", in
        ' the settings folder.
        strPathFileColor = pAdd_PathFile(strAppSetteing, pGetApp2RouteExecuteName() & "_ColorSetting.ini")
        pGetSaveColorSetting = eRetCode.failed

        If bolGet = eGetSave.eGet Then
            ' Defaults go in first, so any key missing from the file, or a missing file, keeps its
            ' default colour.
            rInfColor = pSetColorDefault()
            If File.Exists(strPathFileColor) = False Then
            Else
                frs = New StreamReader(strPathFileColor, System.Text.Encoding.GetEncoding("Shift-JIS"))
                Try
                    'ラインデータは最後まで繰り返す
                    Do
                        ' At end of file ReadLine returns Nothing, which VB compares equal to "",
                        ' so that pass does nothing and the Until test ends the loop.
                        strBuf = frs.ReadLine
                        If strBuf = "" Then
                        Else
                            ' The key keeps its colon: in "TASK_TODAY_BACK:12345" the colon is at
                            ' 16, giving key "TASK_TODAY_BACK:" and value "12345". Header lines
                            ' match no Case and are ignored.
                            iPos = InStr(strBuf, ":")
                            If iPos > 0 Then
                                strent = Mid(strBuf, 1, iPos)
                                strValue = Mid(strBuf, iPos + 1)
                                Select Case strent
                                    Case "TASK_ACTION_ST_FORE:"
                                        ' Each value is turned into a Color with FromOle, so the
                                        ' saved numbers are read as OLE colour values.
                                        rInfColor.colTaskActionSt_Fore = ColorTranslator.FromOle(pIn2Number(strValue))
                                    Case "TASK_ACTION_ST_BACK:"
                                        rInfColor.colTaskActionSt_Back = ColorTranslator.FromOle(pIn2Number(strValue))
                                    Case "TASK_COMPLETE_FORE:"
                                        rInfColor.colTaskCompleted_Fore = ColorTranslator.FromOle(pIn2Number(strValue))
                                    Case "TASK_COMPLETE_BACK:"
                                        rInfColor.colTaskCompleted_Back = ColorTranslator.FromOle(pIn2Number(strValue))
                                    Case "TASK_RUNNING_FORE:"
                                        rInfColor.colTaskRunning_Fore = ColorTranslator.FromOle(pIn2Number(strValue))
                                    Case "TASK_RUNNING_BACK:"
                                        rInfColor.colTaskRunning_Back = ColorTranslator.FromOle(pIn2Number(strValue))
                                    Case "TASK_TODAY_FORE:"
                                        rInfColor.colDayToDay_Fore = ColorTranslator.FromOle(pIn2Number(strValue))
                                    Case "TASK_TODAY_BACK:"
                                        rInfColor.colDayToDay_Back = ColorTranslator.FromOle(pIn2Number(strValue))
                                    Case "TASK_DAYPREV1_FORE:"
                                        rInfColor.colDayPrev1_Fore = ColorTranslator.FromOle(pIn2Number(strValue))
                                    Case "TASK_DAYPREV1_BACK:"
                                        rInfColor.colDayPrev1_Back = ColorTranslator.FromOle(pIn2Number(strValue))
                                    Case "TASK_DAYPREV2_FORE:"
                                        rInfColor.colDayPrev2_Fore = ColorTranslator.FromOle(pIn2Number(strValue))
                                    Case "TASK_DAYPREV2_BACK:"
                                        rInfColor.colDayPrev2_Back = ColorTranslator.FromOle(pIn2Number(strValue))
                                End Select

                            End If
                        End If

                    Loop Until strBuf Is Nothing

                    frs.Close()
                Catch ex As Exception

                End Try
            End If

            ' Brushes are built from the final colours, whether they came from defaults or from
            ' the file.
            rInfColor.brushTaskActionSt_Fore = New SolidBrush(rInfColor.colTaskActionSt_Fore)
            rInfColor.brushTaskActionSt_Back = New SolidBrush(rInfColor.colTaskActionSt_Back)
            rInfColor.brushTaskCompleted_Fore = New SolidBrush(rInfColor.colTaskCompleted_Fore)
            rInfColor.brushTaskCompleted_Back = New SolidBrush(rInfColor.colTaskCompleted_Back)
            rInfColor.brushTaskRunning_Fore = New SolidBrush(rInfColor.colTaskRunning_Fore)
            rInfColor.brushTaskRunning_Back = New SolidBrush(rInfColor.colTaskRunning_Back)
            rInfColor.brushDayToDay_Fore = New SolidBrush(rInfColor.colDayToDay_Fore)
            rInfColor.brushDayToDay_Back = New SolidBrush(rInfColor.colDayToDay_Back)
            rInfColor.brushDayPrev1_Fore = New SolidBrush(rInfColor.colDayPrev1_Fore)
            rInfColor.brushDayPrev1_Back = New SolidBrush(rInfColor.colDayPrev1_Back)
            rInfColor.brushDayPrev2_Fore = New SolidBrush(rInfColor.colDayPrev2_Fore)
            rInfColor.brushDayPrev2_Back = New SolidBrush(rInfColor.colDayPrev2_Back)

            ' The eGet path ends here; the code below runs only for other eGetSave values.
            Return eRetCode.ok

        End If


        ' The old file is removed before writing. If it is still there afterwards, failed is
        ' returned and nothing is written.
        If File.Exists(strPathFileColor) = True Then
            Try
                File.Delete(strPathFileColor)
            Catch ex As Exception

            End Try
            If File.Exists(strPathFileColor) = True Then Return eRetCode.failed
        End If
        ' False means overwrite, so the file holds only the lines written below.
        fs = New StreamWriter(strPathFileColor, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
        Try


            ' The header lines have no recognised key, so the reader skips them.
            fs.WriteLine("------------------------------------------------------")
            fs.WriteLine("# File Make Date:" & Format(Now, "yyyy/MM/dd HH:mm:ss"))
            fs.WriteLine("------------------------------------------------------")

            ' One KEY:number line per colour, with keys spelled exactly as the reader's Case
            ' labels.
            fs.WriteLine("TASK_ACTION_ST_FORE:" & pConvColor2NumberRGB(rInfColor.colTaskActionSt_Fore))
            fs.WriteLine("TASK_ACTION_ST_BACK:" & pConvColor2NumberRGB(rInfColor.colTaskActionSt_Back))
            fs.WriteLine("TASK_COMPLETE_FORE:" & pConvColor2NumberRGB(rInfColor.colTaskCompleted_Fore))
            fs.WriteLine("TASK_COMPLETE_BACK:" & pConvColor2NumberRGB(rInfColor.colTaskCompleted_Back))
            fs.WriteLine("TASK_RUNNING_FORE:" & pConvColor2NumberRGB(rInfColor.colTaskRunning_Fore))
            fs.WriteLine("TASK_RUNNING_BACK:" & pConvColor2NumberRGB(rInfColor.colTaskRunning_Back))
            fs.WriteLine("TASK_TODAY_FORE:" & pConvColor2NumberRGB(rInfColor.colDayToDay_Fore))
            fs.WriteLine("TASK_TODAY_BACK:" & pConvColor2NumberRGB(rInfColor.colDayToDay_Back))
            fs.WriteLine("TASK_DAYPREV1_FORE:" & pConvColor2NumberRGB(rInfColor.colDayPrev1_Fore))
            fs.WriteLine("TASK_DAYPREV1_BACK:" & pConvColor2NumberRGB(rInfColor.colDayPrev1_Back))
            fs.WriteLine("TASK_DAYPREV2_FORE:" & pConvColor2NumberRGB(rInfColor.colDayPrev2_Fore))
            fs.WriteLine("TASK_DAYPREV2_BACK:" & pConvColor2NumberRGB(rInfColor.colDayPrev2_Back))
            fs.Close()
            Return eRetCode.ok
        Catch ex As Exception
            ' On a write error the writer is closed and the result stays failed.
            fs.Close()
        End Try

    End Function

End Module
