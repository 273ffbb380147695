Imports System.IO

''' <summary>
''' The rules, branches and error paths that the jobs rest on.
''' </summary>
Public Class RuleTests

    ''' <summary>
    ''' Each status id maps to a two-digit prefix so that names sort with Running (00) first, and
    ''' putId is filled with that same number. The running flag is set for id 4 and clear for ids 3
    ''' and 2.
    ''' </summary>
    <Fact>
    Public Sub StatusIdToName_GivesTheSortPrefixAndTheRunningFlag()
        Dim putId As Integer
        Dim running As Boolean
        ' putId and running are outputs of the call, so they are checked after each one.
        Assert.Equal("05.Ready    :", basTaskScheduler.pGetTaskStatusIdToName(3, putId, running))
        Assert.Equal(5, putId)
        Assert.False(running)
        Assert.Equal("00.Running  :", basTaskScheduler.pGetTaskStatusIdToName(4, putId, running))
        Assert.Equal(0, putId)
        Assert.True(running)
        Assert.Equal("09.Invalid  :", basTaskScheduler.pGetTaskStatusIdToName(1, putId, running))
        Assert.Equal(9, putId)
        Assert.Equal("07.Other    :", basTaskScheduler.pGetTaskStatusIdToName(2, putId, running))
        Assert.Equal(7, putId)
        Assert.False(running)
    End Sub

    <Fact>
    Public Sub HisActionIdToName_KnownIdsHaveTextAndOthersADash()
        ' Ids with no text, such as 999, give "-" rather than failing.
        Assert.Equal("Task Started", basTaskScheduler.pGetTaskHisActionIdToName(100))
        Assert.Equal("Instance already Running", basTaskScheduler.pGetTaskHisActionIdToName(322))
        Assert.Equal("-", basTaskScheduler.pGetTaskHisActionIdToName(999))
    End Sub

    <Fact>
    Public Sub BatchScan_SkipsRemarksResolvesPathsListsEachFileOnceAndFollowsOnlyExistingBatches()
        ' main.bat holds five lines. The REM line must be ignored. Two lines point at first.bat,
        ' once with and once without ".\". The set line names second.bat. The last line names a
        ' batch that is never written.
        Using box As New Sandbox
            Dim main As String = box.WriteFile("main.bat",
                "REM call .\skipped.bat",
                "call .\first.bat",
                "set next=.\second.bat",
                "call first.bat",
                "call .\missing.bat")
            box.WriteFile("skipped.bat", "echo skipped")
            box.WriteFile("first.bat", "call nested.bat")
            box.WriteFile("nested.bat", "echo nested")
            box.WriteFile("second.bat", "echo second")
            Dim solo As String = box.WriteFile("solo.bat", "echo solo")
            ' Both Exec actions sit in one task, so main is numbered as action 01 and solo as
            ' action 02.
            box.AddTask("Alpha", "", Sandbox.Exec(main) & Sandbox.Exec(solo))

            Dim frm As frmMain = Sandbox.ShowMain()
            Try
                ' The button writes the Desktop CSV in Shift-JIS, which is read back below.
                frm.cmdPutTaskInfo.PerformClick()
                ' Skip(1) drops the header row. first.bat appears once, as 3000, even though two
                ' lines name it. nested.bat is one level deeper, so it is 3001 and gets a " -- "
                ' prefix. second.bat, reached through the set line, is 4000. skipped.bat and the
                ' unwritten batch never appear.
                Assert.Equal({"1 , Alpha , Action  ,  ,  ,  , 01-00 , " & main,
                              "1 , Alpha , Action  ,  ,  ,  , 3000 , " & box.Folder & "\first.bat",
                              "1 , Alpha , Action  ,  ,  ,  , 3001 ,  -- " & box.Folder & "\nested.bat",
                              "1 , Alpha , Action  ,  ,  ,  , 4000 , " & box.Folder & "\second.bat",
                              "1 , Alpha , Action  ,  ,  ,  , 02-00 , " & solo},
                             File.ReadAllLines(Sandbox.DesktopCsv, Sandbox.ShiftJis).Skip(1))
            Finally
                Sandbox.CloseMain(frm)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LastRun_IsTheNewestTaskStartedElseTheNewestEvent()
        Using box As New Sandbox
            ' Alpha's newest event is a 102 at 09:00, so the expected 08:00 shows that the newest
            ' 100 (Task Started) wins. Beta has no 100, so it falls back to its newest event at
            ' 07:30.
            box.AddHistory("Alpha", #2026-12-01 08:00:00#, 100)
            box.AddHistory("Alpha", #2026-12-01 09:00:00#, 102)
            box.AddHistory("Alpha", #2026-11-30 08:00:00#, 100)
            box.AddHistory("Beta", #2026-12-01 07:00:00#, 201)
            box.AddHistory("Beta", #2026-12-01 07:30:00#, 102)
            Dim events As New List(Of basTaskScheduler.pinfTaskSchedulerHis)
            Dim lastRun As Date

            Assert.Equal(eRetCode.ok, basTaskScheduler.pGetTaskName2History("Alpha", events, lastRun, False))
            Assert.Equal(#2026-12-01 08:00:00#, lastRun)
            Assert.Equal(eRetCode.ok, basTaskScheduler.pGetTaskName2History("Beta", events, lastRun, False))
            Assert.Equal(#2026-12-01 07:30:00#, lastRun)
            ' A task with no history fails, and lastRun is reset to 2000-01-01 rather than keeping
            ' Beta's value.
            Assert.Equal(eRetCode.failed, basTaskScheduler.pGetTaskName2History("Gamma", events, lastRun, False))
            Assert.Equal(#2000-01-01#, lastRun)
        End Using
    End Sub

    <Fact>
    Public Sub Detail_OfAMissingTaskFailsWithTheReason()
        Using box As New Sandbox
            Dim task As New basTaskScheduler.pinfTaskScheduler
            Assert.Equal(eRetCode.failed, basTaskScheduler.pGetTaskName2Detail("Nowhere", task, False))
            ' The error text is the fixed message, then " : ", then the requested task name. No
            ' actions are collected.
            Assert.Equal("指定のタスクは存在しませんでした. : Nowhere", task.strMsgErr)
            Assert.Empty(task.infAction)
        End Using
    End Sub

    <Fact>
    Public Sub DailyCsv_IsNotWrittenTwiceOnOneDay()
        Using box As New Sandbox
            box.AddTask("Alpha", Sandbox.DAILY_3AM, Sandbox.Exec("/opt/a.exe"))
            ' The ini records today as PREV_CSV_PUT, so turning on the daily CSV must not produce
            ' a second file today.
            File.WriteAllLines(Sandbox.SettingFile("frmMain_Control.ini"), {"CHK_AUTO_RUN:True", "PREV_CSV_PUT:" & Now.ToString("yyyy/MM/dd")}, Sandbox.ShiftJis)

            Dim frm As frmMain = Sandbox.ShowMain()
            Try
                frm.chkDailyCSVPut.Checked = True
                ' A filled clock box shows that the form has run an update and listed the one
                ' task. The csv folder must then be absent or empty.
                Assert.True(Sandbox.WaitFor(Function() frm.txtTimeNow.Text.Length > 0))
                Assert.Single(frm.lstTask.Items)
                Assert.False(Directory.Exists(Sandbox.DailyCsvFolder) AndAlso Directory.GetFiles(Sandbox.DailyCsvFolder).Length > 0)
            Finally
                Sandbox.CloseMain(frm)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Minutes_ZeroFallsBackToFive()
        Using box As New Sandbox
            ' A stored minute of 0 is shown as 5 when the form loads. Typing 0 and searching must
            ' also schedule 5 minutes ahead.
            File.WriteAllLines(Sandbox.SettingFile("frmMain_Control.ini"), {"AUTO_RUN_MINUTE:0"}, Sandbox.ShiftJis)
            Dim frm As frmMain = Sandbox.ShowMain()
            Try
                Assert.Equal("5", frm.txtMinute.Text)
                frm.txtMinute.Text = "0"
                frm.cmdSearch.PerformClick()
                Dim ahead As TimeSpan = Date.Parse(frm.txtTimeNext.Text) - Date.Parse(frm.txtTimePrev.Text)
                ' Adding 1440 and taking Mod 1440 keeps the gap positive across midnight. For
                ' example, prev 23:58 and next 00:03 give -1435 + 1440 = 5.
                Assert.Equal(5, CInt(ahead.TotalMinutes + 1440) Mod 1440)
            Finally
                Sandbox.CloseMain(frm)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Colours_WithoutAFileAreTheDefaults()
        Using box As New Sandbox
            Dim colours As New basTaskScheduler.pinfColorSetting
            ' The sandbox deleted the settings folder, so no colour file exists. Get still returns
            ' ok and fills in the defaults, including a LightCyan SolidBrush.
            Assert.Equal(eRetCode.ok, basTaskScheduler.pGetSaveColorSetting(eGetSave.eGet, colours))
            Assert.Equal(basTaskScheduler.pSetColorDefault().colTaskRunning_Back, colours.colTaskRunning_Back)
            Assert.Equal(Color.LightCyan, CType(colours.brushDayPrev2_Back, SolidBrush).Color)
        End Using
    End Sub

End Class
