Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' One test a job, through the windows as the program shows them.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' Two-digit year and no seconds, as the task and history rows print their times.
    ''' </summary>
    Private Const FMT As String = "yy/MM/dd HH:mm"

    Private Shared Function Minute(time As Date) As Date
        ' Cuts seconds and fractions, e.g. 10:15:42.7 becomes 10:15:00, so a time written into the
        ' task XML or the history reads back equal to the one compared.
        Return New Date(time.Year, time.Month, time.Day, time.Hour, time.Minute, 0)
    End Function

    <Fact>
    Public Sub Start_AppliesControlSettingsAndShowsVersion()
        Using box As New Sandbox
            ' Settings are written in the same Shift-JIS KEY:value form the program reads, before
            ' the window opens, so they apply on start.
            File.WriteAllLines(Sandbox.SettingFile("frmMain_Control.ini"), {"AUTO_RUN_MINUTE:7", "CHK_TOP_MOST:True"}, Sandbox.ShiftJis)
            Dim frm As frmMain = Sandbox.ShowMain()
            Try
                Assert.Equal("7", frm.txtMinute.Text)
                Assert.True(frm.chkTopMost.Checked)
                Assert.True(frm.TopMost)
                ' The title starts with the three-part version, e.g. 1.2.3, and DEBUG builds add a
                ' marker at its end.
                Assert.StartsWith("briraLix ver : " & basComm.pGetAppVersion(False), frm.Text)
#If DEBUG Then
                Assert.EndsWith("【DEBUG】", frm.Text)
#End If
                ' Daily CSV Put leaves TopMost to its own box.
                frm.chkDailyCSVPut.Checked = True
                frm.chkDailyCSVPut.Checked = False
                Assert.True(frm.TopMost)
            Finally
                Sandbox.CloseMain(frm)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Search_ListsTasksRunningFirstAndLeavesOutExcluded()
        Using box As New Sandbox
            Dim alphaRun As Date = Minute(Now.AddHours(-2))
            Dim alphaNext As Date = Minute(Now.AddHours(3))
            Dim betaRun As Date = Minute(Now.AddHours(-5))
            ' Alpha's daily trigger starts three hours ahead, so its next run is that start
            ' itself, and its last run comes from the history two hours back.
            box.AddTask("Alpha", "<CalendarTrigger><StartBoundary>" & alphaNext.ToString("yyyy-MM-ddTHH:mm:ss") & "</StartBoundary><ScheduleByDay><DaysInterval>1</DaysInterval></ScheduleByDay></CalendarTrigger>", Sandbox.Exec("/opt/a.exe"))
            ' Beta has no trigger and so no next time; the .running file beside it makes its state
            ' running.
            box.AddTask("Beta", "", Sandbox.Exec("/opt/b.exe"))
            File.WriteAllText(Path.Combine(box.Folder, "Beta.running"), "")
            box.AddTask("Gamma", Sandbox.DAILY_3AM, Sandbox.Exec("/opt/c.exe"), enabled:=False)
            ' OneDrive Sync differs from Hidden only in its name and command, yet both are
            ' expected to be missing from the list, though only Hidden is on the exclusion list.
            box.AddTask("OneDrive Sync", Sandbox.DAILY_3AM, Sandbox.Exec("/opt/d.exe"))
            box.AddTask("Hidden", Sandbox.DAILY_3AM, Sandbox.Exec("/opt/e.exe"))
            basTaskScheduler.pSaveTaskNameToExclusion("Hidden")
            box.AddHistory("Alpha", alphaRun, 100)
            box.AddHistory("Beta", betaRun, 100)
            box.AddHistory("Gamma", betaRun, 100)

            Dim frm As frmMain = Sandbox.ShowMain()
            Try
                frm.cmdSearch.PerformClick()
                ' With AutoRun off, a search leaves the timer stopped.
                Assert.False(frm.objTimer.Enabled)
                ' Rows start with a state code and are expected in that order, so Beta (00,
                ' running) comes before Alpha (05, ready) although Alpha is first by name.
                Dim beta As String = "00.Running  :" & vbTab & betaRun.ToString(FMT) & vbTab & "Beta"
                Dim alpha As String = "05.Ready    :" & vbTab & alphaRun.ToString(FMT) & vbTab & "Alpha"
                Assert.Equal({beta, alpha}, frm.lstTask.Items.Cast(Of String))

                frm.chkInvalid.Checked = True
                frm.chkShowNextTime.Checked = True
                frm.cmdSearch.PerformClick()
                ' With chkInvalid, the disabled Gamma is added with 99/99/99 in place of its last
                ' run even though it has history. chkShowNextTime adds a row of 20 spaces and Next
                ' Time under Alpha only, since Beta has no trigger.
                Assert.Equal({beta, alpha, Space(20) & "Next Time : " & alphaNext.ToString("MM/dd HH:mm"),
                              "09.Invalid  :" & vbTab & "99/99/99" & vbTab & "Gamma"}, frm.lstTask.Items.Cast(Of String))
            Finally
                Sandbox.CloseMain(frm)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub History_SelectingATaskListsItsEventsNewestFirst()
        Using box As New Sandbox
            box.AddTask("Alpha", Sandbox.DAILY_3AM, Sandbox.Exec("/opt/a.exe"))
            ' Alpha's two events at the same 08:00 are written 100 then 107, and the list is
            ' expected to show 107 above 100; the line for Other must not appear at all.
            box.AddHistory("Alpha", #2026-12-01 08:00:00#, 100)
            box.AddHistory("Alpha", #2026-12-01 08:00:00#, 107)
            box.AddHistory("Alpha", #2026-12-01 08:09:00#, 102)
            box.AddHistory("Alpha", #2026-11-30 08:00:00#, 100)
            box.AddHistory("Other", #2026-12-02 08:00:00#, 100)

            Dim frm As frmMain = Sandbox.ShowMain()
            Try
                frm.cmdSearch.PerformClick()
                ' Selecting the row also fills the task name box, which shows the name with a
                ' leading space.
                frm.lstTask.SelectedIndex = 0
                Assert.Equal({#2026-12-01 08:09:00#.ToString(FMT) & " 102:Task Completed",
                              #2026-12-01 08:00:00#.ToString(FMT) & " 107:Task triggered on scheduler",
                              #2026-12-01 08:00:00#.ToString(FMT) & " 100:Task Started",
                              #2026-11-30 08:00:00#.ToString(FMT) & " 100:Task Started"}, frm.lstTaskHis.Items.Cast(Of String))
                Assert.Equal(" Alpha", frm.txtTaskName.Text)
            Finally
                Sandbox.CloseMain(frm)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Detail_ListsTriggersAndActionsOfTheSelectedTask()
        Using box As New Sandbox
            ' DAILY_3AM, plus a two-weekly Monday and Friday trigger and a logon trigger that
            ' repeats every 30 minutes for 8 hours.
            box.AddTask("Alpha", Sandbox.DAILY_3AM &
                "<CalendarTrigger><StartBoundary>2026-01-05T08:30:00</StartBoundary><ScheduleByWeek><WeeksInterval>2</WeeksInterval><DaysOfWeek><Monday/><Friday/></DaysOfWeek></ScheduleByWeek></CalendarTrigger>" &
                "<LogonTrigger><UserId>operator</UserId><Repetition><Interval>PT30M</Interval><Duration>PT8H</Duration></Repetition></LogonTrigger>",
                Sandbox.Exec("/opt/run.exe", "/q"))

            Dim frm As frmMain = Sandbox.ShowMain()
            Try
                frm.cmdSearch.PerformClick()
                frm.chkDetial.Checked = True
                ' Each row is the type padded to 9, then the time part of StartBoundary (empty for
                ' the logon trigger, hence two spaces between the colons), then a Japanese
                ' summary. Monday and Friday are bits 2 and 32 of DaysOfWeek.
                Assert.Equal({"DAILY    : T03:00:00 : 毎日 : 1 日間隔",
                              "WEEKLY   : T08:30:00 : 毎週 : 2 週間隔 / 曜日 :月・金",
                              "LOGON    :  : ログオン時 / ユーザー: operator / 繰り返し : PT30M / 継続 : PT8H"}, frm.lstTrigger.Items.Cast(Of String))
                ' An action row is the command, a tab, then its arguments.
                Assert.Equal({"/opt/run.exe" & vbTab & "/q"}, frm.lstAction.Items.Cast(Of String))
            Finally
                Sandbox.CloseMain(frm)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Csv_WritesTriggersActionsAndNestedBatchCallsToTheDesktop()
        Using box As New Sandbox
            ' main.bat calls .\first.bat, which calls nested.bat; both names resolve against the
            ' folder of the calling file.
            Dim main As String = box.WriteFile("main.bat", "call .\first.bat")
            box.WriteFile("first.bat", "call nested.bat")
            box.WriteFile("nested.bat", "echo done")
            box.AddTask("Alpha", Sandbox.DAILY_3AM, Sandbox.Exec(main))

            Dim frm As frmMain = Sandbox.ShowMain()
            Try
                frm.cmdPutTaskInfo.PerformClick()
                ' After the header come the task's trigger rows, then its action rows. 01-00 marks
                ' the command itself, 3000 a batch file it calls, and 3001 one called a level
                ' deeper, shown after " -- ". Called paths are joined with a backslash whatever
                ' the platform.
                Assert.Equal({"No, TaskName , Type , Trigger , StartTime , EndTime , Enabled , Detail / File Name",
                              "1 , Alpha , Trigger  , DAILY , T03:00:00 ,  , True , 毎日 : 1 日間隔",
                              "1 , Alpha , Action  ,  ,  ,  , 01-00 , " & main,
                              "1 , Alpha , Action  ,  ,  ,  , 3000 , " & box.Folder & "\first.bat",
                              "1 , Alpha , Action  ,  ,  ,  , 3001 ,  -- " & box.Folder & "\nested.bat"},
                             File.ReadAllLines(Sandbox.DesktopCsv, Sandbox.ShiftJis))
            Finally
                Sandbox.CloseMain(frm)
            End Try
        End Using
    End Sub

#If DEBUG Then
    <Fact>
    Public Sub DailyCsv_DelButtonWritesTheDaysFileAndDeletesOldOnes()
        Using box As New Sandbox
            box.AddTask("Alpha", Sandbox.DAILY_3AM, Sandbox.Exec("/opt/a.exe"))
            Directory.CreateDirectory(Sandbox.DailyCsvFolder)
            Dim old As String = Path.Combine(Sandbox.DailyCsvFolder, "old.csv")
            Dim recent As String = Path.Combine(Sandbox.DailyCsvFolder, "recent.csv")
            File.WriteAllText(old, "")
            File.WriteAllText(recent, "")
            ' The files are aged 92 and 10 days by last write time; the delete button is expected
            ' to remove only the older one.
            File.SetLastWriteTime(old, Now.AddDays(-92))
            File.SetLastWriteTime(recent, Now.AddDays(-10))

            Dim frm As frmMain = Sandbox.ShowMain()
            Try
                frm.chkDetial.Checked = True
                frm.chkDailyCSVPut.Checked = True
                frm.cmdDebugDelLogFile.PerformClick()
                ' The day's file is named TaskDetail_<machine>_<yyyyMMdd>.csv in the daily CSV
                ' folder.
                Dim daily As String = Path.Combine(Sandbox.DailyCsvFolder, "TaskDetail_" & Environment.MachineName & "_" & Now.ToString("yyyyMMdd") & ".csv")
                Assert.Contains("1 , Alpha , Action  ,  ,  ,  , 01-00 , /opt/a.exe", File.ReadAllLines(daily, Sandbox.ShiftJis))
                Assert.False(File.Exists(old))
                Assert.True(File.Exists(recent))
            Finally
                Sandbox.CloseMain(frm)
            End Try
        End Using
    End Sub
#End If

    <Fact>
    Public Sub AutoRun_RefreshesWritesTheDaysCsvOnceAndKeepsTheWindowOpen()
        Using box As New Sandbox
            box.AddTask("Alpha", Sandbox.DAILY_3AM, Sandbox.Exec("/opt/a.exe"))

            Dim frm As frmMain = Sandbox.ShowMain()
            Try
                frm.txtMinute.Text = "3"
                frm.chkDailyCSVPut.Checked = True
                frm.chkAutoRun.Checked = True
                ' Turning AutoRun on refreshes at once; the test waits until the current-time box
                ' is filled, which marks the first run as done.
                Assert.True(Sandbox.WaitFor(Function() frm.txtTimeNow.Text.Length > 0))

                Dim today As String = Now.ToString("yyyy/MM/dd")
                Assert.Single(frm.lstTask.Items)
                Assert.True(File.Exists(Path.Combine(Sandbox.DailyCsvFolder, "TaskDetail_" & Environment.MachineName & "_" & Now.ToString("yyyyMMdd") & ".csv")))
                ' The date of the last daily CSV is shown and saved as PREV_CSV_PUT, which keeps
                ' the CSV to once a day.
                Assert.Equal(today, frm.txtPrevCSVPut.Text)
                Assert.Contains("PREV_CSV_PUT:" & today, File.ReadAllLines(Sandbox.SettingFile("frmMain_Control.ini"), Sandbox.ShiftJis))
                Dim ahead As TimeSpan = Date.Parse(frm.txtTimeNext.Text) - Date.Parse(frm.txtTimePrev.Text)
                ' The boxes hold times of day, so adding 1440 before Mod 1440 copes with midnight:
                ' previous 23:58 and next 00:01 give -1437 + 1440 = 3.
                Assert.Equal(3, CInt(ahead.TotalMinutes + 1440) Mod 1440)

                frm.cmdClose.PerformClick()
                frm.Close()
                Sandbox.Pump()
                ' With AutoRun on, neither the Close button nor Close() hides the window.
                Assert.True(frm.Visible)

                ' A logoff closes it all the same.
                GetType(frmMain).GetMethod("OSShutDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, {Nothing, New SessionEndingEventArgs(SessionEndReasons.Logoff)})
                Sandbox.Pump()
                Assert.False(frm.Visible)
            Finally
                Sandbox.CloseMain(frm)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub XmlExport_WritesTheBatchAndPowerShellPair()
        Using box As New Sandbox
            Dim frm As frmMain = Sandbox.ShowMain()
            Try
                frm.chkDetial.Checked = True
                frm.cmdCreateBat.PerformClick()
                ' Both scripts are written as .txt files beside the exe in Shift-JIS. The batch
                ' file names the four-part version and the .ps1 it runs.
                Dim bat As String = File.ReadAllText(Path.Combine(basFile.pGetPath2Exe(), "_basOSTaskExport.bat.txt"), Sandbox.ShiftJis)
                Dim ps1 As String = File.ReadAllText(Path.Combine(basFile.pGetPath2Exe(), "_taskExport.ps1.txt"), Sandbox.ShiftJis)
                Assert.Contains("REM Version     : " & basComm.pGetAppVersion(True), bat)
                Assert.Contains("SET FILE_PS1=%FULLPATH%_taskExport.ps1" & vbCrLf, bat)
                Assert.Contains("$tasks = $sch.GetFolder(""\"").GetTasks(0)", ps1)
                Assert.Contains(vbTab & "$outfile = $outfile_temp -f $task_name", ps1)
            Finally
                Sandbox.CloseMain(frm)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ExplorerAndNotepad_AreStartedWithTheFileOrFolder()
        Using box As New Sandbox
            Dim bin As String = Path.Combine(box.Folder, "bin")
            Dim calls As String = Path.Combine(box.Folder, "calls.txt")
            Directory.CreateDirectory(bin)
            For Each name As String In {"explorer.exe", "notepad.exe"}
                ' Each fake program is a shell script that appends its name and first argument to
                ' calls.txt; it needs the execute bit before it can be started.
                File.WriteAllText(Path.Combine(bin, name), "#!/bin/sh" & vbLf & "echo """ & name & " $1"" >> " & calls & vbLf)
                Process.Start("chmod", "+x " & Path.Combine(bin, name)).WaitForExit()
            Next
            ' Put first on PATH, with ':' as separator, so Process.Start finds these scripts
            ' instead of any real programs; the change lasts for the rest of the test process.
            Environment.SetEnvironmentVariable("PATH", bin & ":" & Environment.GetEnvironmentVariable("PATH"))
            Dim job As String = box.WriteFile("job.bat", "echo job")
            box.AddTask("Alpha", Sandbox.DAILY_3AM, Sandbox.Exec(job) & Sandbox.Exec("/opt/tools/run.exe"))

            Dim frm As frmMain = Sandbox.ShowMain()
            Try
                frm.cmdSearch.PerformClick()
                frm.chkDetial.Checked = True
                ' Action 0 is job.bat: Open File goes to notepad and Open Folder to explorer on
                ' its folder. For action 1, an exe, Open File is expected to open its folder,
                ' /opt/tools, in explorer.
                frm.lstAction.SelectedIndex = 0
                frm.objMenuOpenFile.PerformClick()
                frm.objMenuOpenFolder.PerformClick()
                frm.lstAction.SelectedIndex = 1
                frm.objMenuOpenFile.PerformClick()
                frm.cmdFolderOpenApp.PerformClick()
                frm.cmdExecute.PerformClick()
                Assert.True(Sandbox.WaitFor(Function() File.Exists(calls) AndAlso File.ReadAllLines(calls).Length = 5))
                ' Both sides are sorted, since the five scripts run as separate processes and may
                ' append in any order.
                Assert.Equal({"explorer.exe " & basFile.pGetPath2Exe(), "explorer.exe " & box.Folder, "explorer.exe /opt/tools",
                              "explorer.exe taskschd.msc", "notepad.exe " & job}.OrderBy(Function(s) s), File.ReadAllLines(calls).OrderBy(Function(s) s))
            Finally
                Sandbox.CloseMain(frm)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Colours_SaveTheChosenSwatchAndReadUndoesDefault()
        Using box As New Sandbox
            Dim frm As New frmColor
            frm.Show()
            Sandbox.Pump()
            ' Clicking the task-running sample, then the swatch, copies the swatch colours onto
            ' the sample.
            Sandbox.RaiseClick(frm.lblTaskRunning)
            Sandbox.RaiseClick(frm.Label105)
            frm.cmdUpdateColor.PerformClick()
            Assert.True(frm.IsDisposed)
            Assert.True(basTaskScheduler.pbolChangeColor)
            Dim lines As String() = File.ReadAllLines(Sandbox.SettingFile("ColorSetting.ini"), Sandbox.ShiftJis)
            ' Colours are saved as OLE numbers, in the form pConvColor2NumberRGB gives them.
            Assert.Contains("TASK_RUNNING_FORE:" & ColorTranslator.ToOle(frm.Label105.ForeColor), lines)
            Assert.Contains("TASK_RUNNING_BACK:" & ColorTranslator.ToOle(frm.Label105.BackColor), lines)

            frm = New frmColor
            frm.Show()
            Sandbox.Pump()
            ' ToArgb is compared because Color equality also compares names, and a named colour
            ' differs from the same colour read back from a number.
            Assert.Equal(frm.Label105.BackColor.ToArgb, frm.lblTaskRunning.BackColor.ToArgb)
            frm.cmdDefault.PerformClick()
            ' Default brings back yellow, and Read reloads the saved swatch colours from the file.
            Assert.Equal(Color.Yellow.ToArgb, frm.lblTaskRunning.BackColor.ToArgb)
            frm.cmdRead.PerformClick()
            Assert.Equal(frm.Label105.ForeColor.ToArgb, frm.lblTaskRunning.ForeColor.ToArgb)
            Assert.Equal(frm.Label105.BackColor.ToArgb, frm.lblTaskRunning.BackColor.ToArgb)
            frm.cmdClose.PerformClick()
            Assert.True(frm.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub StartUp_RegistersTheProgramAndTurnsAutoRunOnAtTheNextStart()
        Using box As New Sandbox
            Dim frm As frmMain = Sandbox.ShowMain()
            frm.chkStartUp.Checked = True
            Sandbox.CloseMain(frm)
            Using key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
                ' No arguments are passed, so the value is only the quoted exe path.
                Assert.Equal("""" & Path.Combine(basFile.pGetPath2Exe(), "briraLix.exe") & """", key.GetValue("briraLix"))
            End Using

            frm = Sandbox.ShowMain()
            Try
                Assert.True(frm.chkStartUp.Checked)
                ' Finding the registration at start also turns AutoRun on.
                Assert.True(frm.chkAutoRun.Checked)
                frm.chkStartUp.Checked = False
                ' Unchecking removes the value at once, so the check now gives failed.
                Assert.Equal(eRetCode.failed, basStartUp.pChkStartUp())
            Finally
                Sandbox.CloseMain(frm)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Settings_ClosingTheWindowSavesTheControlsForTheNextOne()
        Using box As New Sandbox
            Dim frm As frmMain = Sandbox.ShowMain()
            frm.chkInvalid.Checked = True
            frm.chkShowNextTimeAll.Checked = True
            frm.chkBatCallList.Checked = False
            frm.txtMinute.Text = "12"
            ' Closing the window is what saves the controls, so the file is read only after
            ' CloseMain.
            Sandbox.CloseMain(frm)
            Dim lines As String() = File.ReadAllLines(Sandbox.SettingFile("frmMain_Control.ini"), Sandbox.ShiftJis)
            Assert.Contains("CHK_INVALID:True", lines)
            Assert.Contains("AUTO_RUN_MINUTE:12", lines)

            frm = Sandbox.ShowMain()
            Try
                Assert.True(frm.chkInvalid.Checked)
                Assert.True(frm.chkShowNextTimeAll.Checked)
                Assert.False(frm.chkBatCallList.Checked)
                Assert.False(frm.chkShowNextTime.Checked)
                Assert.Equal("12", frm.txtMinute.Text)
            Finally
                Sandbox.CloseMain(frm)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Exclusion_SavesANameOnceAndReturnsIt()
        Using box As New Sandbox
            Assert.Empty(basTaskScheduler.pGetTaskNameToExclusion())
            Assert.Equal(eRetCode.ok, basTaskScheduler.pSaveTaskNameToExclusion("Nightly"))
            ' A second save of the same name still returns ok but adds no duplicate.
            Assert.Equal(eRetCode.ok, basTaskScheduler.pSaveTaskNameToExclusion("Nightly"))
            Assert.Equal({"Nightly"}, basTaskScheduler.pGetTaskNameToExclusion())
        End Using
    End Sub

    <Fact>
    Public Sub UrlDecode_DecodesPercentAndPlus()
        ' %20 and + both decode to a space.
        Assert.Equal("a b c", basCommNet4.pURLDecode("a%20b+c"))
    End Sub

End Class
