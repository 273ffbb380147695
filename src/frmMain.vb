' Main window that reads the Windows Task Scheduler through basTaskScheduler and lists each task
' with its status and last run time. It can add next-run rows and shows history, triggers and
' actions for the selected task. Load restores form and control settings and may start objTimer.
' On each tick Now is compared with mNextTime; once it is past, the list is refreshed by
' GetTaskSchedulerStatus, the daily CSV may be written, form settings are saved and CalcNextTime
' moves the deadline. PutCSV walks every task and, for batch or ps1 actions, calls the recursive
' AnalysisBatFile, which fills the shared minfActions list using the counters mlngCountAllNum and
' mintCallNoNum. The search, export, batch, task-selection and timer handlers check the mbolEvents
' flag, and most of them set it while they work, so one of these operations does not start while
' another runs.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Public Class frmMain

    ''' <summary>
    ''' Set once in frmMain_Shown. objTimer_Tick does nothing until then, and frmMain_Shown is also
    ''' where minfColSet first gets its brushes.
    ''' </summary>
    Private mbolShown As Boolean = False
    ''' <summary>
    ''' Busy flag shared by the handlers that query the scheduler or write files. A handler that
    ''' finds it set returns, or in the tick's case skips to its exit code, so two scheduler queries
    ''' never interleave.
    ''' </summary>
    Private mbolEvents As Boolean = False
    ''' <summary>
    ''' Mirrors chkAutoRun.Checked. While it is True, FormClosing cancels the close, so the window
    ''' stays open and keeps refreshing.
    ''' </summary>
    Private mbolAutoRun As Boolean = False
    Private mbolDebugMode As Boolean = False

    ''' <summary>
    ''' Set only by OSShutDown when the session is ending, so FormClosing lets Application.Exit
    ''' proceed without cancelling or saving.
    ''' </summary>
    Private mbolSystemShutdown As Boolean = False

    ''' <summary>
    ''' True while control values are being set from code: the startup check in Load and the Get
    ''' branch of GetSaveControlSetting. chkStartUp_MouseDown returns at once while it is set.
    ''' </summary>
    Private mbolReadControlSetting As Boolean = False

    ''' <summary>
    ''' Deadline for the next automatic refresh. It starts at the load time, so the first tick after
    ''' the form is shown is already past it and triggers a refresh at once.
    ''' </summary>
    Private mNextTime As Date = Now

    ''' <summary>
    ''' Collector filled by AnalysisBatFile. PutCSV replaces it with an empty list before scanning
    ''' each action, so it only ever holds the files found from one action.
    ''' </summary>
    Private minfActions As New List(Of basTaskScheduler.pinfTaskAction)
    ''' <summary>
    ''' Raised by one on every entry to AnalysisBatFile and never reset here, so the lngAllNum
    ''' stamps keep rising across a whole export and give the order in which files were visited.
    ''' </summary>
    Private mlngCountAllNum As Long = 0
    ''' <summary>
    ''' Call counter used by AnalysisBatFile. A top-level scan resets it to 0 on each call line, and
    ''' a nested scan adds one per call line. Its value becomes the callee's intActionCallNo.
    ''' </summary>
    Private mintCallNoNum As Integer = 0

    Private mbolOpenFile As Boolean = False
    Private mintCount As Integer = 0

    ''' <summary>
    ''' Day strings in mFORMAT_YMD for today and the two days before. The DrawItem handlers search
    ''' row text for them to pick row colours. They are recomputed on Load, on each status refresh
    ''' and on each task selection, so the highlight follows the date change.
    ''' </summary>
    Private mstrDayToday As String = ""
    Private mstrDayPrev1 As String = ""
    Private mstrDayPrev2 As String = ""

    ''' <summary>
    ''' Brushes for the history list, read in frmMain_Shown and read again after the colour dialog
    ''' reports a change.
    ''' </summary>
    Private minfColSet As basTaskScheduler.pinfColorSetting = Nothing

    ''' <summary>
    ''' Heights used when the detail panel is hidden; chkDetial_CheckedChanged switches to the _MIN
    ''' pair so the panel has room.
    ''' </summary>
    Const mH_TASK_MAX As Integer = 238
    Const mH_HIS_MAX As Integer = 186

    Const mH_TASK_MIN As Integer = 95
    Const mH_HIS_MIN As Integer = 69


    ''' <summary>
    ''' The day part written by mFORMAT_YMDHM is exactly the text mFORMAT_YMD produces. Because of
    ''' this, a row written with the long format contains the day string the DrawItem handlers look
    ''' for.
    ''' </summary>
    Const mFORMAT_YMDHM As String = "yy/MM/dd HH:mm"
    Const mFORMAT_YMD As String = "yy/MM/dd"

    ''' <summary>
    ''' Prefix of the extra next-run rows. Those rows have no tab, which lets
    ''' lstTask_SelectedIndexChanged ignore them.
    ''' </summary>
    Const mMSG_NEXT_TIME As String = "Next Time : "

    ''' <summary>
    ''' Both scripts are written with a trailing .txt and must be renamed before use, as their REM
    ''' header says. cmdCreateBat_Click checks for the name with .txt removed, for example
    ''' _basOSTaskExport.bat.
    ''' </summary>
    Private mFILE_BAT_TASK_XML As String = "_basOSTaskExport.bat.txt"
    Private mFILE_PS1_TASK_EXPORT As String = "_taskExport.ps1.txt"


    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The flag set in OSShutDown lets a logoff or shutdown close the form without saving. With AutoRun
        ' on, closing is refused so the refreshes keep running. Otherwise settings are saved.
        If mbolSystemShutdown Then
        ElseIf mbolAutoRun Then
            ' cmdClose_Click also returns while AutoRun is ticked, so the user can close the
            ' window only after unticking AutoRun.
            e.Cancel = True
        Else
            pGetSaveFormSetting(eGetSave.eSave, Me, True, False, True, False, False, False, False, False)

            '' ★ Save Control Setting.
            Call Me.GetSaveControlSetting(eGetSave.eSave)

        End If
    End Sub

    Private Sub frmMain_Load(sender As Object, e As System.EventArgs) Handles Me.Load

        ' Read once at load. It adds a title suffix and decides whether cmdDebugDelLogFile may
        ' ever be shown.
        mbolDebugMode = basComm.pGetDebugMode

        Me.Text = Me.Text & " ver : " & basComm.pGetAppVersion(False)
        If Not mbolDebugMode Then
        Else
            Me.Text = Me.Text & " -【DEBUG】"
        End If

        '' Get Save Form setteing
        pGetSaveFormSetting(eGetSave.eGet, Me, True, False, True, False, False, False, False, False)

        '' ★ Get Save Control Setting.
        Call Me.GetSaveControlSetting(eGetSave.eGet)

        ' Kept hidden until pShowMessageLabel shows it during a long operation.
        lblMessage.Visible = False

        ' Owner drawing makes WinForms raise the DrawItem events, which is where rows get their
        ' day and status colours.
        Me.lstTask.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lstTaskHis.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed

        ' Starts in the compact layout. lstTask is brought to the front because the two lists use
        ' different heights and may overlap.
        Me.lstTask.Height = mH_TASK_MAX
        lstTask.BringToFront()
        Me.lstTaskHis.Height = mH_HIS_MAX

        ' Detail-only controls start hidden. chkDetial_CheckedChanged is the one place that shows
        ' them again.
        panDetail.Visible = False

        cmdCreateBat.Visible = False
        cmdFolderOpenApp.Visible = False

        cmdDebugDelLogFile.Visible = False

        cmdColor.Visible = False

        '' ★ Clear the time boxes
        Call TextBoxClear()

        '' VERSION_UP
        mbolReadControlSetting = True
        ' A registered startup entry forces AutoRun on, overriding the saved value. Changing
        ' chkStartUp.Checked raises chkStartUp_CheckedChanged, which creates or deletes the
        ' startup entry to match. Changing chkAutoRun.Checked starts or stops the timer through
        ' its own handler.
        pRetVal = basStartUp.pChkStartUp()
        If pRetVal = basComm.eRetCode.failed Then
            chkStartUp.Checked = False
        Else
            chkStartUp.Checked = True
            chkAutoRun.Checked = True
        End If
        mbolReadControlSetting = False

        ' Covers the case where chkAutoRun was already ticked, so no CheckedChanged fired.
        ' Starting a Timer that is already running has no further effect.
        If Not chkAutoRun.Checked Then
        Else
            Call objTimer.Start()
        End If

        ' Day strings must exist before the lists are first drawn, because both DrawItem handlers
        ' compare against them.
        mstrDayToday = Now.ToString(mFORMAT_YMD)
        mstrDayPrev1 = DateAdd(DateInterval.Day, -1, Now).ToString(mFORMAT_YMD)
        mstrDayPrev2 = DateAdd(DateInterval.Day, -2, Now).ToString(mFORMAT_YMD)


        ' イベントクラスに LogOff と Shutdown をフックする
        AddHandler Microsoft.Win32.SystemEvents.SessionEnding, New Microsoft.Win32.SessionEndingEventHandler(AddressOf OSShutDown)

    End Sub
    Private Sub frmMain_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

        ' Shown can fire again after the form is hidden and shown, for example around the colour
        ' dialog, so the colour load runs only the first time.
        If mbolShown Then
        Else
            ' 初回のみ処理する
            mbolShown = True

            ' Fills the brushes that lstTaskHis_DrawItem uses for history rows.
            pGetSaveColorSetting(eGetSave.eGet, minfColSet)

        End If

    End Sub
    Private Sub cmdSearch_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearch.Click
        ' Guard pattern used by the busy handlers: return when another operation holds mbolEvents,
        ' otherwise take it and release it at the end.
        If mbolEvents Then Exit Sub
        mbolEvents = True

        pEnabledCommandBoutton(Me, False, False, True)
        pShowMessageLabel(Me, Me.lblMessage, True, "Seach Task ", 3)

        ' True is passed, so pGetTaskInfo receives False as its first argument.
        ' GetTaskSchedulerStatus also moves mNextTime, so a manual search postpones the next
        ' automatic one.
        Call GetTaskSchedulerStatus(True)

        pEnabledCommandBoutton(Me, True, False, True)
        pShowMessageLabel(Me, Me.lblMessage, False, "Seach Task ", 3)

        mbolEvents = False
    End Sub
    Private Sub cmdExecute_Click(sender As System.Object, e As System.EventArgs) Handles cmdExecute.Click
        ' Handing the console file name to pOpenExplorer opens the Windows Task Scheduler snap-in.
        Dim strFileNm As String = "taskschd.msc"
        pOpenExplorer(strFileNm)
    End Sub
    Private Sub cmdPutTaskInfo_Click(sender As System.Object, e As System.EventArgs) Handles cmdPutTaskInfo.Click

        If mbolEvents Then Exit Sub
        mbolEvents = True

        pEnabledCommandBoutton(Me, False, False, True)
        pShowMessageLabel(Me, Me.lblMessage, True, "Put CSV ", 3)

        ' False selects the desktop target and shows a message box on failure, unlike the daily
        ' mode.
        Call PutCSV(False)

        pEnabledCommandBoutton(Me, True, False, True)
        pShowMessageLabel(Me, Me.lblMessage, False, "Seach Task ", 3)

        mbolEvents = False
    End Sub
    Private Sub cmdCreateBat_Click(sender As System.Object, e As System.EventArgs) Handles cmdCreateBat.Click

        If mbolEvents Then Exit Sub
        mbolEvents = True

        Dim strFolder As String = ""
        Dim strPathNm As String = ""
        Dim stwkMSG As String = ""

        strFolder = basFile.pGetPath2Exe
        ' Only the renamed .bat is checked. With the name above, Replace turns
        ' _basOSTaskExport.bat.txt into _basOSTaskExport.bat. If that file already exists next to
        ' the program, nothing is written.
        strPathNm = basFile.pAdd_PathFileNet(strFolder, mFILE_BAT_TASK_XML).Replace(".txt", "")

        pRetVal = basFile.pChk_File(strPathNm)
        If pRetVal = eRetCode.ok Then
            '' File Exists.
            stwkMSG = "A file exists in the specified folder."
            MessageBox.Show(Me, stwkMSG, "Confirm", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            pEnabledCommandBoutton(Me, False, False, True)
            pShowMessageLabel(Me, Me.lblMessage, True, "Create Bat File ", 3)

            ' Its return code is not checked here; failures are reported by its own message box.
            Call CreateBatFileToTaskXMLExport()
        End If

        pEnabledCommandBoutton(Me, True, False, True)
        pShowMessageLabel(Me, Me.lblMessage, False, "Seach Task ", 3)

        mbolEvents = False

    End Sub

    Private Sub cmdFolderOpenApp_Click(sender As System.Object, e As System.EventArgs) Handles cmdFolderOpenApp.Click

        ' Opens the folder the executable runs from, which is also where the batch and ps1 text
        ' files are written.
        Dim strFileNm As String = basFile.pGetPath2Exe

        pOpenExplorer(strFileNm)

    End Sub
    Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click
        ' While AutoRun is ticked the button does nothing; FormClosing would cancel the close
        ' anyway.
        If chkAutoRun.Checked Then Exit Sub

        Me.Close()
    End Sub

    Private Sub cmdDebugDelLogFile_Click(sender As System.Object, e As System.EventArgs) Handles cmdDebugDelLogFile.Click
        ' Only checks the busy flag and does not take it. With daily CSV ticked, it calls
        ' PutCSV(True) directly, skipping the once-per-day test in PutDailyCSVPut and leaving
        ' txtPrevCSVPut unchanged.
        If mbolEvents Then Exit Sub

        If chkDailyCSVPut.Checked Then
            pEnabledCommandBoutton(Me, False, False, True)
            pShowMessageLabel(Me, Me.lblMessage, True, "CSV Put...", 3)

            PutCSV(True)

        End If
        mbolEvents = False

        pEnabledCommandBoutton(Me, True, False, True)
        pShowMessageLabel(Me, Me.lblMessage, False, "準備中です...", 3)

    End Sub


    Private Sub cmdColor_Click(sender As System.Object, e As System.EventArgs) Handles cmdColor.Click

        ' フォームを表示する
        Dim frm As New frmColor()
        ' The main window is hidden while the colour dialog runs modally and shown again after it
        ' closes. pDoevents lets it repaint before the brushes are read again.
        Me.Visible = False
        frm.ShowDialog()
        Me.Visible = True
        basComm.pDoevents()

        ' The dialog sets pbolChangeColor. Only then are the history brushes reloaded; otherwise
        ' the current ones stay.
        If pbolChangeColor Then
            '' Re Read
            pShowMessageLabel(Me, Me.lblMessage, True, "Read Data...", 3)
            pEnabledCommandBoutton(Me, False, False, True)
            pGetSaveColorSetting(eGetSave.eGet, minfColSet)
        End If

        pEnabledCommandBoutton(Me, True, False, True)
        pShowMessageLabel(Me, Me.lblMessage, False, "準備中です...", 3)


    End Sub

    Private Sub chkStartUp_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkStartUp.CheckedChanged

        ' Runs on every change of the value, including changes made from code in frmMain_Load, so
        ' the startup entry always follows the box.
        If chkStartUp.Checked Then
            chkStartUp.BackColor = Color.LightPink
            basStartUp.pCreateStatUp("")
        Else
            chkStartUp.BackColor = Me.BackColor
            basStartUp.pDelStartUp()
        End If

    End Sub
    Private Sub chkInvalid_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkInvalid.CheckedChanged

        If chkInvalid.Checked Then
            chkInvalid.BackColor = Color.LightGreen
        Else
            chkInvalid.BackColor = Me.BackColor
        End If

    End Sub

    Private Sub chkStartUp_MouseDown(sender As System.Object, e As System.EventArgs) Handles chkStartUp.MouseDown

        ' Asks only when the user is about to untick: both early exits mean ticking, or a change
        ' made from code, goes through without a prompt.
        If mbolReadControlSetting Then Exit Sub
        If Not chkStartUp.Checked Then Exit Sub

        Dim stwkMSG As String = ""
        Dim Answer As DialogResult

        stwkMSG = "Do you want to disable" & ControlChars.CrLf
        stwkMSG = stwkMSG & "Automatic startup?"

        Answer = MessageBox.Show(Me, stwkMSG, "Verification", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        ' Answering No puts the tick back; Yes unticks, which deletes the startup entry through
        ' chkStartUp_CheckedChanged.
        If Answer = DialogResult.No Then
            chkStartUp.Checked = True
        Else
            chkStartUp.Checked = False
        End If

    End Sub
    Private Sub chkAutoRun_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkAutoRun.CheckedChanged

        ' The interval box is locked while AutoRun is on, so the minutes CalcNextTime reads do not
        ' change between refreshes.
        txtMinute.Enabled = Not chkAutoRun.Checked
        ' FormClosing reads this copy to decide whether to refuse closing.
        mbolAutoRun = chkAutoRun.Checked
        basComm.pDoevents()

        If chkAutoRun.Checked Then
            chkAutoRun.BackColor = Color.LightGreen
            Call objTimer.Start()
        Else
            chkAutoRun.BackColor = Me.BackColor
            Call objTimer.Stop()
            txtMinute.Focus()
        End If

    End Sub
    Private Sub chkTopMost_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkTopMost.CheckedChanged

        If chkTopMost.Checked Then
            chkTopMost.BackColor = Color.LightGreen
            Me.TopMost = True
        Else
            chkTopMost.BackColor = Me.BackColor
            Me.TopMost = False
        End If

    End Sub


    Private Sub chkDailyCSVPut_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkDailyCSVPut.CheckedChanged

        If chkDailyCSVPut.Checked Then
            chkDailyCSVPut.BackColor = Color.LightGreen
        Else
            chkDailyCSVPut.BackColor = Me.BackColor
        End If
        ' The debug button is tied to the daily-CSV box only in debug mode.
        If Not mbolDebugMode Then Exit Sub

        cmdDebugDelLogFile.Visible = chkDailyCSVPut.Checked

    End Sub

    Private Sub chkShowNextTime_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkShowNextTime.CheckedChanged

        If chkShowNextTime.Checked Then
            chkShowNextTime.BackColor = Color.LightGreen
        Else
            chkShowNextTime.BackColor = Me.BackColor
        End If

    End Sub

    Private Sub chkShowNextTimeAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkShowNextTimeAll.CheckedChanged

        If chkShowNextTimeAll.Checked Then
            chkShowNextTimeAll.BackColor = Color.LightGreen
        Else
            chkShowNextTimeAll.BackColor = Me.BackColor
        End If

    End Sub

    Private Sub chkDetial_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkDetial.CheckedChanged

        If chkDetial.Checked Then
            chkDetial.BackColor = Color.LightGreen
            ' In detail mode both lists shrink so panDetail fits.
            lstTask.Height = mH_TASK_MIN
            lstTaskHis.Height = mH_HIS_MIN
            ' Makes sure the detail lists are filled. With nothing selected, selecting row 0
            ' raises SelectedIndexChanged. If a row is already selected, no event would fire, so
            ' the handler is called directly.
            If lstTask.Items.Count = 0 Then
            ElseIf lstTask.SelectedIndex = -1 Then
                lstTask.SelectedIndex = 0
            Else

                Call lstTask_SelectedIndexChanged(sender, e)

            End If
        Else
            chkDetial.BackColor = Me.BackColor
            lstTask.Height = mH_TASK_MAX
            lstTaskHis.Height = mH_HIS_MAX

        End If

        ' Re-applied after each height change so lstTask stays above lstTaskHis where they
        ' overlap.
        lstTask.BringToFront()

        panDetail.Visible = chkDetial.Checked

        cmdCreateBat.Visible = chkDetial.Checked
        cmdFolderOpenApp.Visible = chkDetial.Checked
        chkDailyCSVPut.Visible = chkDetial.Checked

        cmdColor.Visible = chkDetial.Checked

        ' Outside debug mode the debug button stays hidden even when daily CSV is ticked.
        If Not mbolDebugMode Then
            cmdDebugDelLogFile.Visible = False
        Else
            cmdDebugDelLogFile.Visible = chkDailyCSVPut.Checked
        End If


    End Sub


    Private Sub objMenuOpenFolder_Click(sender As System.Object, e As System.EventArgs) Handles objMenuOpenFolder.Click

        ' lstAction rows are file path, tab, arguments, as built in lstTask_SelectedIndexChanged,
        ' so field 0 is the action's file.
        If lstAction.Items.Count = 0 Then Exit Sub
        If lstAction.SelectedIndex = -1 Then Exit Sub

        Dim strBuf As String = lstAction.Text
        Dim stwkBuf() As String = strBuf.Split(ControlChars.Tab)

        Dim strFolder As String = ""

        Try
            If strBuf.Length = 0 Then Exit Try

            ' Opens the folder containing the action's file. Any failure, such as a malformed
            ' path, is swallowed and nothing opens.
            strFolder = basFile.pGetFilePathName2PathNameNet(stwkBuf(0))
            basFile.pOpenExplorer(strFolder)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub objMenuOpenFile_Click(sender As System.Object, e As System.EventArgs) Handles objMenuOpenFile.Click

        If lstAction.Items.Count = 0 Then Exit Sub
        If lstAction.SelectedIndex = -1 Then Exit Sub

        Dim strBuf As String = lstAction.Text
        Dim stwkBuf() As String = strBuf.Split(ControlChars.Tab)

        Dim strFolder As String = ""
        Dim strwkExtend As String = ""

        Try
            If strBuf.Length = 0 Then Exit Try

            ' The extension helper's result is compared without a dot. Only .bat files open in the
            ' text editor; every other action opens its folder.
            strwkExtend = basFile.pGetFileName2ExtendNameNet(stwkBuf(0)).ToLower
            If strwkExtend = "bat" Then
                basComm.pOpenFileTextEditor(stwkBuf(0))
            Else
                strFolder = basFile.pGetFilePathName2PathNameNet(stwkBuf(0))
                basFile.pOpenExplorer(strFolder)
            End If

        Catch ex As Exception

        End Try

    End Sub
    Private Sub lstTask_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles lstTask.DrawItem

        ' WinForms raises DrawItem with index -1 for an empty list, and there is no row to draw
        ' then.
        If e.Index = -1 Then Exit Sub

        Try

            Dim fgDefault As New SolidBrush(Me.lstTask.ForeColor)
            Dim fg As Brush = fgDefault

            Dim strBuf As String = Me.lstTask.Items(e.Index)

            e.DrawBackground()

            ' The first branch leaves the default background for selected rows and for rows with
            ' neither the running text nor one of the three day strings. Otherwise the first match
            ' wins, in this order: running, today, yesterday, two days ago. A running task
            ' therefore stays yellow even when its run date is today.
            If (strBuf.IndexOf(basTaskScheduler.pMSG_TASK_RUNNING) = -1 And strBuf.IndexOf(mstrDayToday) = -1 _
                And strBuf.IndexOf(mstrDayPrev1) = -1 And strBuf.IndexOf(mstrDayPrev2) = -1 _
                ) Or _
                ((e.State And DrawItemState.Selected) <> 0) Then

            ElseIf strBuf.IndexOf(basTaskScheduler.pMSG_TASK_RUNNING) > -1 Then
                fg = Brushes.Blue
                e.Graphics.FillRectangle(Brushes.Yellow, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
            ElseIf strBuf.IndexOf(mstrDayToday) > -1 Then
                fg = Brushes.Black
                e.Graphics.FillRectangle(Brushes.LightBlue, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
            ElseIf strBuf.IndexOf(mstrDayPrev1) > -1 Then
                fg = Brushes.Black
                e.Graphics.FillRectangle(Brushes.LightGreen, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
            ElseIf strBuf.IndexOf(mstrDayPrev2) > -1 Then
                fg = Brushes.Black
                e.Graphics.FillRectangle(Brushes.LightCyan, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
            End If

            ' The stock Brushes used for highlighting are shared and are not disposed; only the
            ' SolidBrush made from the list's ForeColor is.
            e.Graphics.DrawString(Me.lstTask.Items(e.Index), e.Font, fg, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
            e.DrawFocusRectangle()
            fgDefault.Dispose()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub lstTaskHis_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles lstTaskHis.DrawItem
        If e.Index = -1 Then Exit Sub

        Try

            Dim fgDefault As New SolidBrush(Me.lstTaskHis.ForeColor)
            Dim fg As Brush = fgDefault

            Dim strBuf As String = Me.lstTaskHis.Items(e.Index)

            e.DrawBackground()

            ' Same order as lstTask_DrawItem, with an extra running case using the configured
            ' brushes. Since the first test looks only for the started text and the day strings, a
            ' row with the running text but none of the day strings keeps the default colours.
            If (strBuf.IndexOf(basTaskScheduler.pMSG_TASK_ACTION_STARTED) = -1 And strBuf.IndexOf(mstrDayToday) = -1 _
                And strBuf.IndexOf(mstrDayPrev1) = -1 And strBuf.IndexOf(mstrDayPrev2) = -1 _
                ) Or _
                ((e.State And DrawItemState.Selected) <> 0) Then

            ElseIf strBuf.IndexOf(basTaskScheduler.pMSG_TASK_ACTION_STARTED) > -1 Then
                fg = minfColSet.brushTaskActionSt_Fore
                e.Graphics.FillRectangle(minfColSet.brushTaskActionSt_Back, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
            ElseIf strBuf.IndexOf(basTaskScheduler.pMSG_TASK_ACTION_RUNNING) > -1 Then
                fg = minfColSet.brushTaskRunning_Fore
                e.Graphics.FillRectangle(minfColSet.brushTaskRunning_Back, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
            ElseIf strBuf.IndexOf(mstrDayToday) > -1 Then
                fg = minfColSet.brushDayToDay_Fore
                e.Graphics.FillRectangle(minfColSet.brushDayToDay_Back, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
            ElseIf strBuf.IndexOf(mstrDayPrev1) > -1 Then
                fg = minfColSet.brushDayPrev1_Fore
                e.Graphics.FillRectangle(minfColSet.brushDayPrev1_Back, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
            ElseIf strBuf.IndexOf(mstrDayPrev2) > -1 Then
                fg = minfColSet.brushDayPrev2_Fore
                e.Graphics.FillRectangle(minfColSet.brushDayPrev2_Back, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
            End If

            ' Checked after the chain and without regard to selection, so a completed row always
            ' ends up in the completed colours. This overrides any colour chosen above.
            If strBuf.IndexOf(basTaskScheduler.pMSG_TASK_ACTION_COMPLETED) > -1 Then
                fg = minfColSet.brushTaskCompleted_Fore
                e.Graphics.FillRectangle(minfColSet.brushTaskCompleted_Back, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
            End If

            e.Graphics.DrawString(Me.lstTaskHis.Items(e.Index), e.Font, fg, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
            e.DrawFocusRectangle()
            fgDefault.Dispose()

        Catch ex As Exception

        End Try

   End Sub

    Private Sub lstTask_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles lstTask.SelectedIndexChanged
        If mbolEvents Then Exit Sub
        mbolEvents = True

        If lstTask.Items.Count = 0 Then
        Else
            ' Any GoTo ExitProc still re-enables the buttons and releases mbolEvents.
            If lstTask.SelectedIndex = -1 Then GoTo ExitProc
            Dim strGet As String = lstTask.Text.Trim
            ' Only task rows contain tabs: status, run time, name. Next-run rows have none and are
            ' ignored.
            If strGet.IndexOf(ControlChars.Tab) = -1 Then GoTo ExitProc

            objToolTip.SetToolTip(Me.lstTask, lstTask.Text)

            pEnabledCommandBoutton(Me, False, False, True)
            pShowMessageLabel(Me, Me.lblMessage, True, "Seraching ( History ) ...", 3)

            ' Refreshed so history rows are coloured against the current date even if the day
            ' changed since the last status refresh.
            mstrDayToday = Now.ToString(mFORMAT_YMD)
            mstrDayPrev1 = DateAdd(DateInterval.Day, -1, Now).ToString(mFORMAT_YMD)
            mstrDayPrev2 = DateAdd(DateInterval.Day, -2, Now).ToString(mFORMAT_YMD)

            Try

                Dim infTaskHis As New List(Of basTaskScheduler.pinfTaskSchedulerHis)
                Dim infwk As New basTaskScheduler.pinfTaskSchedulerHis
                Dim infTaskHis2 As New List(Of basTaskScheduler.pinfTaskSchedulerHis)

                Dim datNow As Date = Now

                Dim stwkBufs() As String = strGet.Split(ControlChars.Tab)
                ' Field 2 of a task row is the task name written by GetTaskSchedulerStatus.
                Dim strwkTaskName As String = stwkBufs(2).Trim
                Dim stwkBuf As String = ""
                Dim intCnt As Integer = 0

                lstTaskHis.Items.Clear()
                lstTaskHis.Sorted = False

                txtTaskName.Text = " " & strwkTaskName
                ' Replaces the full-row tooltip set above with just the task name.
                objToolTip.SetToolTip(Me.lstTask, strwkTaskName)

                basTaskScheduler.pGetTaskName2History(strwkTaskName, infTaskHis, datNow, True)

                If infTaskHis.Count = 0 Then
                Else
                    ' Newest run first; within the same run time, the higher action id comes
                    ' first.
                    infTaskHis2 = infTaskHis.OrderByDescending(Function(f) f.datTrun).ThenByDescending(Function(f) f.intActionId).ToList
                    For intCnt = 0 To infTaskHis2.Count - 1
                        infwk = infTaskHis2(intCnt)
                        ' History rows read as short date and time, the action id, a colon and the
                        ' action name. The date part is what lstTaskHis_DrawItem matches on.
                        stwkBuf = basComm.pIn2String(infwk.datTrun, False, mFORMAT_YMDHM, False)
                        stwkBuf = stwkBuf & " " & infwk.intActionId.ToString
                        stwkBuf = stwkBuf & ":" & infwk.strActionName
                        lstTaskHis.Items.Add(stwkBuf)
                    Next

                End If

                ' Outside detail mode only the history is loaded, which keeps selection fast.
                If Not chkDetial.Checked Then Exit Try

                Dim infTaskScheduler As New basTaskScheduler.pinfTaskScheduler

                lstAction.Items.Clear()
                lstTrigger.Items.Clear()

                lstAction.Sorted = False
                lstTrigger.Sorted = False

                ' パラメータ受取り
                pRetVal = basTaskScheduler.pGetTaskName2Detail(strwkTaskName, infTaskScheduler, True)

                ' On failure the trigger and action lists stay empty.
                If pRetVal = eRetCode.failed Then Exit Try

                For intCnt = 0 To infTaskScheduler.infTrigger.Count - 1
                    ' The trigger type is padded to eight characters so the start time and detail
                    ' line up in the list.
                    lstTrigger.Items.Add(basComm.pAddRightSpace(infTaskScheduler.infTrigger(intCnt).strTriggerType, 8) & " : " &
                                        infTaskScheduler.infTrigger(intCnt).strStart & " : " &
                                        infTaskScheduler.infTrigger(intCnt).strDetail)
                Next intCnt

                For intCnt = 0 To infTaskScheduler.infAction.Count - 1
                    ' The tab separator is what the context-menu handlers split on to get the file
                    ' path.
                    lstAction.Items.Add(infTaskScheduler.infAction(intCnt).strFileNm & ControlChars.Tab _
                                     & infTaskScheduler.infAction(intCnt).strArguments)
                Next intCnt

            Catch ex As Exception
            End Try

        End If
ExitProc:

        pEnabledCommandBoutton(Me, True, False, True)
        pShowMessageLabel(Me, Me.lblMessage, False, "準備中です...", 3)

        mbolEvents = False

    End Sub

    Private Sub lstTaskHis_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles lstTaskHis.SelectedIndexChanged

        If lstTaskHis.Items.Count = 0 Then Exit Sub
        If lstTaskHis.SelectedIndex = -1 Then Exit Sub

        objToolTip.SetToolTip(Me.lstTaskHis, lstTaskHis.Text)

    End Sub

    Private Sub lstTrigger_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles lstTrigger.SelectedIndexChanged

        If lstTrigger.Items.Count = 0 Then Exit Sub
        If lstTrigger.SelectedIndex = -1 Then Exit Sub

        objToolTip.SetToolTip(Me.lstTrigger, lstTrigger.Text)

    End Sub
    Private Sub lstAction_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles lstAction.SelectedIndexChanged

        If lstAction.Items.Count = 0 Then Exit Sub
        If lstAction.SelectedIndex = -1 Then Exit Sub

        objToolTip.SetToolTip(Me.lstAction, lstAction.Text)

    End Sub

    Private Sub objTimer_Tick(sender As Object, e As System.EventArgs) Handles objTimer.Tick

        ' Ticks before the first Shown are ignored, so no refresh runs while the form is still
        ' being built.
        If Not mbolShown Then Exit Sub
        ' When another operation is busy, the tick skips both the refresh and the clock update and
        ' goes straight to the exit code.
        If mbolEvents Then GoTo ExitProc

        ' Between refreshes the tick only updates the clock box.
        If Now > mNextTime Then

            pEnabledCommandBoutton(Me, False, False, True)
            pShowMessageLabel(Me, Me.lblMessage, True, "Seraching...", 3)

            ' Stopped so a slow refresh cannot overlap the next tick. GetTaskSchedulerStatus
            ' restarts the timer while AutoRun is on, and CalcNextTime below then moves mNextTime again.
            Call objTimer.Stop()

            mbolEvents = True
            Call GetTaskSchedulerStatus(True)

            ' PutDailyCSVPut itself limits the write to once per calendar day, so it is safe to
            ' call on every refresh.
            If chkDailyCSVPut.Checked Then
                pShowMessageLabel(Me, Me.lblMessage, True, "CSV Put...", 3)
                Call PutDailyCSVPut()
            End If

            ' Save Form Setting
            pGetSaveFormSetting(eGetSave.eSave, Me, True, False, True, False, False, False, False, False)

            mbolEvents = False

            ' Called after the CSV and settings work, even though GetTaskSchedulerStatus already
            ' called it, so the interval counts from the end of the whole refresh. With 5 minutes
            ' and a refresh ending at 10:00:30, the next one is due after 10:05:30.
            Call CalcNextTime()

            Call objTimer.Start()
        Else
            txtTimeNow.Text = Now.ToString("HH:mm:ss")
        End If
' Runs on every tick, including the clock-only ticks, and restores the buttons and the message
' label.
ExitProc:

        pEnabledCommandBoutton(Me, True, False, True)
        pShowMessageLabel(Me, Me.lblMessage, False, "準備中です...", 3)

    End Sub

    Private Sub OSShutDown(sender As Object, e As SessionEndingEventArgs)

        ' ログオフかシャットダウンが要因であれば終了処理
        If e.Reason = SessionEndReasons.SystemShutdown OrElse e.Reason = SessionEndReasons.Logoff Then
            mbolSystemShutdown = True
            ' Application.Exit raises FormClosing. Because the flag is set first, that handler
            ' neither cancels under AutoRun nor saves settings.
            Application.Exit()

        End If

    End Sub

    Private Sub CalcNextTime()
        ' Minutes come from txtMinute. A result of 0 or less falls back to 5, the same default
        ' GetSaveControlSetting applies.
        Dim intMinute As Integer = CInt(pIn2Number(txtMinute.Text))
        Dim datNow As Date = Now

        If intMinute > 0 Then
        Else
            intMinute = 5
        End If

        ' For example, 10 minutes at 09:00:00 gives 09:10:00. The tick compares Now against this
        ' value, and both are shown in the time boxes.
        mNextTime = DateAdd(DateInterval.Minute, intMinute, datNow)
        txtTimePrev.Text = datNow.ToString("HH:mm:ss")
        txtTimeNext.Text = mNextTime.ToString("HH:mm:ss")

    End Sub
    ''' <summary>
    ''' Writes a batch file and a PowerShell script, both with a .txt suffix, into the executable's
    ''' folder in Shift-JIS. Once renamed, the batch changes to its own folder, creates _tasklist
    ''' and runs the script. The script exports one XML file per task. It returns ok only after both
    ''' files are written.
    ''' </summary>
    Private Function CreateBatFileToTaskXMLExport() As eRetCode
        Dim pRetVal As eRetCode = eRetCode.failed
        Dim datNow As Date = Now

        Dim objfstream As System.IO.StreamWriter = Nothing
        Dim strFolder As String = ""
        Dim strwkPath As String = ""
        Dim strwkFile As String = ""

        Dim stwkVal As String = ""

        strFolder = basFile.pGetPath2Exe
        strwkPath = basFile.pAdd_PathFileNet(strFolder, mFILE_BAT_TASK_XML)
        strwkFile = basFile.pAdd_PathFileNet(strFolder, mFILE_PS1_TASK_EXPORT)

        ' ファイル削除
        basFile.pFileDelete(strwkPath, "")
        basFile.pFileDelete(strwkFile, "")

        Try

            stwkVal = ControlChars.CrLf & "REM ----+----+----+----+----+----+----+----+----+----+"
            stwkVal = stwkVal & ControlChars.CrLf & "REM Application : " & basFile.pGetAppExeName
            stwkVal = stwkVal & ControlChars.CrLf & "REM Version     : " & basComm.pGetAppVersion(True)
            stwkVal = stwkVal & ControlChars.CrLf & "REM Date        : " & datNow.ToString("yyyy/MM/dd HH:mm:ss")
            stwkVal = stwkVal & ControlChars.CrLf & "REM COMMENT"
            stwkVal = stwkVal & ControlChars.CrLf & "REM   1.Please do not save the batch file in a folder that contains spaces in its name."
            stwkVal = stwkVal & ControlChars.CrLf & "REM   2.File Rename " & mFILE_BAT_TASK_XML & " -> " & mFILE_BAT_TASK_XML.Replace(".txt", "")
            stwkVal = stwkVal & ControlChars.CrLf & "REM   3.File Rename " & mFILE_PS1_TASK_EXPORT & "      -> " & mFILE_PS1_TASK_EXPORT.Replace(".txt", "")
            stwkVal = stwkVal & ControlChars.CrLf & "REM   4.Run with Administrator Privileges."
            stwkVal = stwkVal & ControlChars.CrLf & "REM ----+----+----+----+----+----+----+----+----+----+"

            stwkVal = stwkVal & ControlChars.CrLf
            stwkVal = stwkVal & ControlChars.CrLf & "ECHO Off"
            stwkVal = stwkVal & ControlChars.CrLf & "CLS"

            stwkVal = stwkVal & ControlChars.CrLf
            ' cd /d to the batch's own folder matters: the script's relative .\_tasklist path
            ' resolves against the current directory.
            stwkVal = stwkVal & ControlChars.CrLf & "cd /d %~dp0"

            stwkVal = stwkVal & ControlChars.CrLf
            stwkVal = stwkVal & ControlChars.CrLf & "SET FULLPATH=%~dp0"
            stwkVal = stwkVal & ControlChars.CrLf & "ECHO FULLPATH=%FULLPATH%"
            stwkVal = stwkVal & ControlChars.CrLf & "ECHO."

            stwkVal = stwkVal & ControlChars.CrLf
            stwkVal = stwkVal & ControlChars.CrLf & "REM FOLDER .\_tasklist : An XML file will be created."

            stwkVal = stwkVal & ControlChars.CrLf
            stwkVal = stwkVal & ControlChars.CrLf & "ECHO FOLDER .\_tasklist : An XML file will be created."

            stwkVal = stwkVal & ControlChars.CrLf
            stwkVal = stwkVal & ControlChars.CrLf & "REM Create FOLDER : %FULLPATH%_tasklist"
            stwkVal = stwkVal & ControlChars.CrLf & "MKDIR %FULLPATH%_tasklist"

            stwkVal = stwkVal & ControlChars.CrLf
            stwkVal = stwkVal & ControlChars.CrLf & "SET FILE_PS1=%FULLPATH%" & mFILE_PS1_TASK_EXPORT.Replace(".txt", "")

            stwkVal = stwkVal & ControlChars.CrLf
            ' The script is run with -ExecutionPolicy Bypass, so it runs even where running script
            ' files is normally blocked.
            stwkVal = stwkVal & ControlChars.CrLf & "%SystemRoot%\System32\WindowsPowerShell\v1.0\powershell.exe -ExecutionPolicy Bypass -File ""%FILE_PS1%"""

            stwkVal = stwkVal & ControlChars.CrLf
            stwkVal = stwkVal & ControlChars.CrLf & "TIMEOUT 10"

            objfstream = New System.IO.StreamWriter(strwkPath, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            objfstream.WriteLine(stwkVal)
            objfstream.Close()

            stwkVal = "$outPath = "".\_tasklist"""
            ' {0} is filled per task by the -f operator below, giving one file named after each
            ' task.
            stwkVal = stwkVal & ControlChars.CrLf & "$outFileName = ""{0}.xml"""
            stwkVal = stwkVal & ControlChars.CrLf
            stwkVal = stwkVal & ControlChars.CrLf & "$sch = New-Object -ComObject(""Schedule.Service"")"
            stwkVal = stwkVal & ControlChars.CrLf & "$sch.Connect(""localhost"")"
            ' GetFolder with a backslash is the root of the scheduler library, and GetTasks lists
            ' only the tasks directly in that folder, not those in subfolders.
            stwkVal = stwkVal & ControlChars.CrLf & "$tasks = $sch.GetFolder(""\"").GetTasks(0)"
            stwkVal = stwkVal & ControlChars.CrLf
            stwkVal = stwkVal & ControlChars.CrLf & "$outfile_temp = Join-Path $outPath $outFileName"
            stwkVal = stwkVal & ControlChars.CrLf
            stwkVal = stwkVal & ControlChars.CrLf & "$tasks | %{"
            stwkVal = stwkVal & ControlChars.CrLf & vbTab & "$xml = $_.Xml"
            stwkVal = stwkVal & ControlChars.CrLf & vbTab & "$task_name = $_.Name"
            stwkVal = stwkVal & ControlChars.CrLf & vbTab & "$outfile = $outfile_temp -f $task_name"
            stwkVal = stwkVal & ControlChars.CrLf & vbTab & "$xml | Out-File $outfile"
            stwkVal = stwkVal & ControlChars.CrLf & "}"
            stwkVal = stwkVal & ControlChars.CrLf

            objfstream = New System.IO.StreamWriter(strwkFile, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            objfstream.WriteLine(stwkVal)
            objfstream.Close()
            pRetVal = eRetCode.ok

        Catch ex As Exception
            ' A failure while writing either file closes the open stream, shows the error, and
            ' returns failed.
            If objfstream IsNot Nothing Then objfstream.Close()
            MessageBox.Show(Me, ex.Message, "Confirm", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return pRetVal

    End Function
    ''' <summary>
    ''' Reads or writes the form's control settings as key:value lines in an ini file named from the
    ''' application, the form name and Control, in Shift-JIS. Get applies defaults first, so keys
    ''' missing from the file keep them.
    ''' </summary>
    Private Sub GetSaveControlSetting(bolGet As basComm.eGetSave)

        Const mSUB_CNTL As String = "Control"

        Dim strFolder As String = pGetPath2GalratecAppSettingExeRoute()
        Dim strFile As String = ""
        Dim strSet As String = ""
        Dim intPoint As Integer = 0
        Dim strKey As String = ""
        Dim dblVal As Double = 0
        Dim stwkVal As String = ""
        Dim bolVal As Boolean = False

        strFile = pAdd_PathFile(strFolder, basFile.pGetApp2RouteExecuteName & "_" & Me.Name & "_" & mSUB_CNTL & ".ini")
        '================================================================
        If bolGet = eGetSave.eGet Then
            ' Set so handlers that react to these changes can tell the values come from code.
            ' Setting chkAutoRun.Checked still starts or stops objTimer through its own handler.
            mbolReadControlSetting = True

            txtMinute.Text = "5"
            txtPrevCSVPut.Text = ""

            chkInvalid.Checked = False
            chkAutoRun.Checked = False
            chkTopMost.Checked = False
            chkShowNextTime.Checked = False
            chkShowNextTimeAll.Checked = False
            chkBatCallList.Checked = True

            If Not IO.File.Exists(strFile) Then
            Else
                Dim objCT As New System.IO.StreamReader(strFile, System.Text.Encoding.GetEncoding("Shift-JIS"))
                Try
                    Do
                        strSet = objCT.ReadLine()
                        ' At end of file ReadLine gives Nothing, which VB's string comparison
                        ' treats as equal to "". Continue Do then jumps to the Loop Until test,
                        ' and the loop ends there.
                        If strSet = "" Then Continue Do
                        intPoint = InStr(strSet, ":")
                        If intPoint > 0 Then

                            ' The key keeps its colon and the value is everything after the first
                            ' colon. AUTO_RUN_MINUTE:10 gives key AUTO_RUN_MINUTE: and value 10.
                            ' Header lines such as the make-date line match no case and are
                            ' ignored.
                            strKey = Mid(strSet, 1, intPoint)
                            stwkVal = Mid(strSet, intPoint + 1)

                            ' Only a case-insensitive TRUE counts, which matches the True text
                            ' Boolean.ToString writes on save. Any other text leaves the box
                            ' unticked.
                            If UCase(stwkVal) = "TRUE" Then
                                bolVal = True
                            Else
                                bolVal = False
                            End If

                            dblVal = pIn2Number(stwkVal)

                            '''''' VERSION_UP
                            Select Case strKey

                                Case "CHK_INVALID:"
                                    chkInvalid.Checked = bolVal
                                Case "CHK_AUTO_RUN:"
                                    chkAutoRun.Checked = bolVal
                                Case "CHK_TOP_MOST:"
                                    chkTopMost.Checked = bolVal
                                Case "CHK_NEXT_TIME:"
                                    chkShowNextTime.Checked = bolVal
                                Case "CHK_NEXT_TIME_ALL:"
                                    chkShowNextTimeAll.Checked = bolVal

                                Case "BAT_CALL_LIST:"
                                    chkBatCallList.Checked = bolVal

                                Case "AUTO_RUN_MINUTE:"
                                    ' A zero, negative or non-numeric minute value falls back to
                                    ' 5, the same rule CalcNextTime uses.
                                    If dblVal <= 0 Then
                                        dblVal = 5
                                    End If
                                    txtMinute.Text = dblVal.ToString

                                Case "PREV_CSV_PUT:"
                                    txtPrevCSVPut.Text = stwkVal

                            End Select

                        End If

                    Loop Until strSet Is Nothing
                    objCT.Close()
                Catch ex As Exception
                End Try
            End If

        Else
            ' The old file is deleted first. If it cannot be deleted, for example because it is
            ' locked, nothing is saved and the old settings stay.
            If IO.File.Exists(strFile) Then
                Try
                    System.IO.File.Delete(strFile)
                Catch ex As Exception
                End Try
                If IO.File.Exists(strFile) Then Exit Sub
            End If

            Dim objCT As New System.IO.StreamWriter(strFile, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                objCT.WriteLine("------------------------------------------------------")
                objCT.WriteLine("# File Make Date:" & Format(Now, "yyyy/MM/dd HH:mm:ss"))
                objCT.WriteLine("------------------------------------------------------")

                '' VERSION_UP
                objCT.WriteLine("CHK_INVALID:" & chkInvalid.Checked.ToString)
                objCT.WriteLine("CHK_AUTO_RUN:" & chkAutoRun.Checked.ToString)
                objCT.WriteLine("CHK_TOP_MOST:" & chkTopMost.Checked.ToString)
                objCT.WriteLine("CHK_NEXT_TIME:" & chkShowNextTime.Checked.ToString)
                objCT.WriteLine("CHK_NEXT_TIME_ALL:" & chkShowNextTimeAll.Checked.ToString)
                objCT.WriteLine("BAT_CALL_LIST:" & chkBatCallList.Checked.ToString)

                objCT.WriteLine("AUTO_RUN_MINUTE:" & txtMinute.Text.Trim)
                objCT.WriteLine("PREV_CSV_PUT:" & txtPrevCSVPut.Text.Trim)
                objCT.Close()
            Catch ex As Exception
            End Try

        End If
        mbolReadControlSetting = False
    End Sub
    ''' <summary>
    ''' Rebuilds lstTask from pGetTaskInfo. Each task row is status, tab, last run time or the
    ''' disabled marker, tab, name. Next-run rows can follow each task row. The method ends by
    ''' resetting mNextTime and restarting the timer when AutoRun is on.
    ''' </summary>
    Private Sub GetTaskSchedulerStatus(bolTaskAll As Boolean)
        Dim infTasks As New List(Of basTaskScheduler.pinfTaskScheduler)
        Dim infwk As New basTaskScheduler.pinfTaskScheduler
        Dim infTasks2 As New List(Of basTaskScheduler.pinfTaskScheduler)

        Dim strBuf As String = ""
        Dim bolInvalid As Boolean = chkInvalid.Checked
        Dim bolwk As Boolean = False
        Dim bolNextTime As Boolean = chkShowNextTime.Checked
        Dim bolNextTimeAll As Boolean = chkShowNextTimeAll.Checked

        Dim datNext As Date = Now
        Dim datwkNext As Date = Now

        ' Twenty spaces indent next-run rows under their task; the absence of a tab keeps them
        ' unselectable for detail.
        Dim strYMDHM As String = Space(20)
        Dim strTimeNew = ""
        Dim strTimeNext = ""

        lstTask.Items.Clear()
        lstTask.Sorted = False

        mstrDayToday = Now.ToString(mFORMAT_YMD)
        mstrDayPrev1 = DateAdd(DateInterval.Day, -1, Now).ToString(mFORMAT_YMD)
        mstrDayPrev2 = DateAdd(DateInterval.Day, -2, Now).ToString(mFORMAT_YMD)

        ' The timer stays stopped while the scheduler is queried and, with AutoRun on, restarts after
        ' CalcNextTime, so the next auto refresh is counted from the end of this one.
        Call objTimer.Stop()

        pRetVal = basTaskScheduler.pGetTaskInfo(Not bolTaskAll, True, infTasks, True)

        If pRetVal = eRetCode.failed Then
        Else
            ' Enumerable.OrderBy is stable, so intPutStatusId becomes the main key and datTurnNew
            ' only orders tasks with the same status id.
            infTasks2 = (From f In infTasks Order By f.datTurnNew).OrderBy(Function(f) f.intPutStatusId).ToList

            For intCnt As Integer = 0 To infTasks2.Count - 1
                infwk = infTasks2(intCnt)
                bolwk = False
                If Not bolInvalid Then

                    ' Disabled tasks are listed only when Invalid is ticked.
                    If infwk.intStatusId = basTaskScheduler.TASK_STATE.TASK_STATE_DISABLED Then
                        bolwk = False
                    Else
                        bolwk = True
                    End If
                Else
                    bolwk = True
                End If
                If Not bolwk Then Continue For

                strBuf = pIn2String(infwk.strStatus, False, "", False)
                If infwk.intStatusId = basTaskScheduler.TASK_STATE.TASK_STATE_DISABLED Then
                    strBuf = strBuf & ControlChars.Tab & basTaskScheduler.pMSG_INVALID_YMD
                Else
                    strBuf = strBuf & ControlChars.Tab & pIn2String(infwk.datTurnNew, False, mFORMAT_YMDHM, False)
                End If
                strBuf = strBuf & ControlChars.Tab & pIn2String(infwk.strTaskName, False, "", False)
                lstTask.Items.Add(strBuf)

                If infwk.intStatusId = basTaskScheduler.TASK_STATE.TASK_STATE_DISABLED Then
                Else
                    ' 続いて Next Time
                    If Not bolNextTime And Not bolNextTimeAll Then
                    Else
                        ' The limit is one day and one minute after the last run. A task that ran
                        ' at 08:00 and is next due at 08:00 the following day is still inside it,
                        ' at 08:01.
                        datwkNext = DateAdd(DateInterval.Minute, 1, DateAdd(DateInterval.Day, 1, infwk.datTurnNew))
                        strTimeNew = infwk.datTurnNew.ToString("HH:mm")
                        strTimeNext = infwk.datNextTime.ToString("HH:mm")
                        ' A next time already in the past, or beyond the limit, is not listed.
                        ' When the next run has the same HH:mm as the last, as for a daily task,
                        ' it is listed only if Show All is ticked; an hourly task at 08:00 then
                        ' 09:00 is listed with either box.
                        If datNext > infwk.datNextTime Then
                        ElseIf infwk.datNextTime > datwkNext Then
                        ElseIf Not bolNextTimeAll And strTimeNew = strTimeNext Then
                        Else
                            strBuf = strYMDHM & mMSG_NEXT_TIME & infwk.datNextTime.ToString("MM/dd HH:mm")
                            lstTask.Items.Add(strBuf)
                        End If
                    End If
                End If
            Next
        End If

        lstTask.Sorted = False


        ' Manual searches also move the deadline, so the timer counts from the last refresh of
        ' either kind.
        Call CalcNextTime()

        ' Restarted only under AutoRun, undoing the Stop above; with AutoRun off the timer stays
        ' stopped.
        If chkAutoRun.Checked Then Call objTimer.Start()

    End Sub

    ''' <summary>
    ''' Writes the daily CSV at most once per calendar day. txtPrevCSVPut holds the last day
    ''' written, as yyyy/MM/dd.
    ''' </summary>
    Private Sub PutDailyCSVPut()

        Dim strPrev As String = txtPrevCSVPut.Text.Trim
        Dim bolUpdate As Boolean = False
        Dim strToday As String = Now.ToString("yyyy/MM/dd")

        ' An empty box, a value that is not a date, or any day other than today all trigger a
        ' write; only an exact match with today's text skips it.
        If strPrev.Length = 0 Then
            bolUpdate = True
        ElseIf Not basComm.pIsDate(strPrev, True) Then
            bolUpdate = True
        ElseIf strPrev <> strToday Then
            bolUpdate = True
        Else
            ' skip
        End If

        If Not bolUpdate Then Exit Sub

        pRetVal = PutCSV(True)
        ' On failure the date is not recorded, so the next refresh tries again.
        If pRetVal = eRetCode.failed Then Exit Sub

        txtPrevCSVPut.Text = strToday

        ' Saving at once keeps the date across restarts, so a restart on the same day does not
        ' write the file again.
        Call GetSaveControlSetting(eGetSave.eSave)

    End Sub
    ''' <summary>
    ''' Writes one CSV row per trigger and per action of every task. For batch and ps1 actions, it
    ''' adds a row for each batch file found by scanning them. The manual export goes to the desktop
    ''' and reports errors. The daily export goes to a csv folder beside the executable, adds the
    ''' date to the name, is silent on errors and removes files past the retention period.
    ''' </summary>
    Private Function PutCSV(bolDailyPut As Boolean) As eRetCode
        Dim rtnCode As eRetCode = eRetCode.failed

        Dim stwkMSG As String = ""

        Dim strFolder As String = pGetPath2DeskTop()
        Dim strFileCsv As String = "TaskDetail_" & basComm.pGetComputerName & ".csv"
        Dim strwkFile As String = ""

        Dim infTasks As New List(Of basTaskScheduler.pinfTaskScheduler)
        Dim infwk As New basTaskScheduler.pinfTaskScheduler
        Dim infActions As New List(Of basTaskScheduler.pinfTaskAction)
        Dim infActions_Wk As New List(Of basTaskScheduler.pinfTaskAction)
        Dim infAction As New basTaskScheduler.pinfTaskAction

        Dim intActionRowCnt As Integer = 0
        Dim intCntTask As Integer = 0
        Dim intCntTrigger As Integer = 0

        Dim strBuf As String = ""
        Dim strextend As String = ""
        Dim bolwk As Boolean = False

        Dim objfstream As System.IO.StreamWriter = Nothing
        Dim strFileList As New List(Of String)

        If bolDailyPut Then
            strFolder = pAdd_PathFileNet(pGetPath2Exe(), "csv")
            basFile.pCreateFolder(strFolder)
            strFileCsv = "TaskDetail_" & basComm.pGetComputerName & "_" & Now.ToString("yyyyMMdd") & ".csv"
        End If

        strwkFile = pAdd_PathFileNet(strFolder, strFileCsv)

        ' ファイル削除
        pFileDelete(strwkFile, "")

        ' The file was just deleted, so if it still exists the delete failed, which is taken to
        ' mean another program holds it open.
        pRetVal = pChk_File(strwkFile)
        If pRetVal = eRetCode.ok Then
            ' ファイル有
            stwkMSG = "The file is in use."
            stwkMSG = stwkMSG & ControlChars.CrLf & " file : " & strFileCsv
            MessageBox.Show(Me, stwkMSG, "Confirm", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else

            Try
                pRetVal = basTaskScheduler.pGetTaskInfo(False, False, infTasks, True)

                If pRetVal = eRetCode.failed Then Exit Try

                For intCntTask = 0 To infTasks.Count - 1
                    intActionRowCnt = 0
                    infwk = infTasks(intCntTask)

                    ' A detail failure for any task ends the task loop. The rows gathered so far
                    ' are still written and the call returns ok.
                    pRetVal = basTaskScheduler.pGetTaskName2Detail(infwk.strTaskName, infwk, True)
                    If pRetVal = eRetCode.failed Then
                        Exit For
                    End If

                    For intCntTrigger = 0 To infwk.infTrigger.Count - 1

                        strextend = (intCntTask + 1).ToString
                        ' Task names and arguments have commas turned into dots because rows are
                        ' joined with commas.
                        strextend = strextend & " , " & infwk.strTaskName.Replace(",", ".")
                        strextend = strextend & " , " & "Trigger "
                        strextend = strextend & " , " & infwk.infTrigger(intCntTrigger).strTriggerType
                        strextend = strextend & " , " & infwk.infTrigger(intCntTrigger).strStart
                        strextend = strextend & " , " & infwk.infTrigger(intCntTrigger).strEnd
                        strextend = strextend & " , " & infwk.infTrigger(intCntTrigger).bolEffective.ToString
                        strextend = strextend & " , " & infwk.infTrigger(intCntTrigger).strDetail
                        strFileList.Add(strextend)
                    Next intCntTrigger

                    For intCntAction = 0 To infwk.infAction.Count - 1
                        intActionRowCnt = intCntAction + 1
                        strextend = basFile.pGetFileName2ExtendNameNet(infwk.infAction(intCntAction).strFileNm).ToLower

                        infActions = New List(Of basTaskScheduler.pinfTaskAction)
                        ' Reset before each action so AnalysisBatFile's results belong to this
                        ' action only. The ps1 case goes through the same line-by-line scan as
                        ' batch files.
                        minfActions = New List(Of basTaskScheduler.pinfTaskAction)
                        If strextend = "bat" Or strextend = "ps1" Then
                            AnalysisBatFile(infwk.infAction(intCntAction).strFileNm, intActionRowCnt, 0, False)

                            infAction.intActionNum = intActionRowCnt
                            infAction.intActionCallNo = 0

                            For intCnt As Integer = 0 To minfActions.Count - 1
                                infAction = minfActions(intCnt)
                                infAction.intActionNum = intActionRowCnt
                                ' The sort key joins the visit counter and the call number as
                                ' three digits each. With lngAllNum 12 and call number 3, the text
                                ' 012003 becomes 12003.
                                infAction.lngSortNo = CLng(pIn2Number(infAction.lngAllNum.ToString("000") & infAction.intActionCallNo.ToString("000")))
                                infActions.Add(infAction)
                            Next intCnt
                        End If

                        ' データ準備
                        strextend = (intCntTask + 1).ToString
                        strextend = strextend & " , " & infwk.strTaskName.Replace(",", ".")
                        strextend = strextend & " , " & "Action "
                        strextend = strextend & " , "
                        strextend = strextend & " , "
                        strextend = strextend & " , "
                        ' Each action row gets its number plus -00 in the column that holds
                        ' Enabled for trigger rows, followed by the file and any arguments.
                        strextend = strextend & " , " & intActionRowCnt.ToString("00") & "-00"
                        strextend = strextend & " , " & infwk.infAction(intCntAction).strFileNm
                        If infwk.infAction(intCntAction).strArguments.Length = 0 Then
                        Else
                            strextend = strextend & " [Arguments] = " & infwk.infAction(intCntAction).strArguments.Replace(",", ".")
                        End If
                        strFileList.Add(strextend)

                        If IsNothing(infActions) Then
                        ElseIf infActions.Count = 0 Then
                        Else
                            infActions_Wk = New List(Of basTaskScheduler.pinfTaskAction)
                            For intCntActions As Integer = 0 To infActions.Count - 1
                                bolwk = False
                                ' The first candidate is dropped only if it is the action's own
                                ' file. Later candidates are also dropped if they repeat a kept
                                ' file. All comparisons are trimmed and case-insensitive.
                                If infActions_Wk.Count = 0 Then
                                    ' The action's own file is not listed again beneath itself.
                                    bolwk = (infwk.infAction(intCntAction).strFileNm.Trim.ToLower = infActions(intCntActions).strFileNm.Trim.ToLower)
                                Else
                                    For intCntTest As Integer = 0 To infActions_Wk.Count - 1
                                        If infActions(intCntActions).strFileNm.Trim.ToLower = infActions_Wk(intCntTest).strFileNm.Trim.ToLower Then
                                            bolwk = True
                                            Exit For
                                        ElseIf infwk.infAction(intCntAction).strFileNm.Trim.ToLower = infActions(intCntActions).strFileNm.Trim.ToLower Then
                                            bolwk = True
                                            Exit For
                                        End If
                                    Next
                                End If
                                If bolwk Then Continue For
                                infActions_Wk.Add(infActions(intCntActions))
                            Next

                            ''SORT NO. 順
                            infActions = (From x In infActions_Wk Order By x.lngSortNo).ToList

                            For intCntActions As Integer = 0 To infActions.Count - 1
                                infAction = infActions(intCntActions)
                                ' Files found below the first level, with a call number above 0,
                                ' are marked with a -- prefix in the file column.
                                If Not infAction.bolCallSub Then
                                    strBuf = ""
                                Else
                                    strBuf = "" & " -- "
                                End If

                                strextend = (intCntTask + 1).ToString
                                strextend = strextend & " , " & infwk.strTaskName.Replace(",", ".")
                                strextend = strextend & " , " & "Action "
                                strextend = strextend & " , "
                                strextend = strextend & " , "
                                strextend = strextend & " , "
                                strextend = strextend & " , " & infAction.lngSortNo.ToString("0000")
                                strextend = strextend & " , " & strBuf & infAction.strFileNm
                                strFileList.Add(strextend)

                            Next intCntActions
                        End If
                    Next  intCntAction
                Next intCntTask

                ' Rows are written only after all tasks are gathered, in Shift-JIS, under an
                ' eight-column header that the trigger and action rows both fill.
                objfstream = New System.IO.StreamWriter(strwkFile, False, System.Text.Encoding.GetEncoding("Shift-JIS"))

                '' ヘッダ出力
                strextend = "No, TaskName , Type , Trigger , StartTime , EndTime , Enabled , Detail / File Name"
                objfstream.WriteLine(strextend)

                For intCntTask = 0 To strFileList.Count - 1
                    objfstream.WriteLine(strFileList(intCntTask))
                Next

                objfstream.Close()

                rtnCode = eRetCode.ok

            Catch ex As Exception
                stwkMSG = "PutCSV. Error "
                stwkMSG = stwkMSG & ControlChars.CrLf & " " & ex.Message
                If bolDailyPut Then
                Else
                    MessageBox.Show(Me, stwkMSG, "Confirm", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            End Try
        End If

        If Not bolDailyPut Then
        Else
            ' Old daily files are removed even when this export failed.
            DeleteDailyCSVFile(strFolder)
        End If


        PutCSV = rtnCode

    End Function

    ''' <summary>
    ''' Scans a batch or script file line by line for references to .bat, .exe, .ps1 or .vbs files.
    ''' It recurses into each referenced .bat that exists. Every file analysed adds one entry to
    ''' minfActions, appended after the entries of all the files it calls. Call lines for other file
    ''' types are parsed but do not add entries of their own.
    ''' </summary>
    Private Sub AnalysisBatFile(strFileBat As String, intActionNum As Integer, intActionCallNo As Integer, bolRecursiveCall As Boolean)

        Dim objStreamBat As System.IO.StreamReader = Nothing
        Dim strFolder As String = basFile.pGetFilePathName2PathNameNet(strFileBat).Trim
        Dim strFileNm As String = strFileBat.Trim
        Dim strBuf As String = ""
        Dim bolReadStart As Boolean = False
        Dim infAction As New basTaskScheduler.pinfTaskAction
        Dim bolcall_bat As Boolean = False
        Dim intPointCall As Integer = 0
        Dim intPoint As Integer = 0

        ' Counted on entry, but the entry is stamped with the counter's value after the children
        ' have run. A file that calls others therefore gets a stamp at least as high as theirs.
        mlngCountAllNum += 1

        Try
            objStreamBat = New System.IO.StreamReader(strFileNm, System.Text.Encoding.GetEncoding("Shift-JIS"))
            bolReadStart = True

            Do
                strBuf = objStreamBat.ReadLine()

                ' At end of file ReadLine returns Nothing. Continue Do jumps to the Loop Until
                ' test, which ends the scan.
                If IsNothing(strBuf) Then Continue Do

                bolcall_bat = False
                intPointCall = 0

                ' Lines are lowercased before matching, so recorded paths are lowercase too.
                ' PutCSV's comparisons are case-insensitive for the same reason.
                strBuf = strBuf.ToLower.Trim
                If strBuf.StartsWith("rem ") Then
                Else
                    ' The first extension found wins, in the order bat, exe, ps1, vbs, and its
                    ' position is kept to compare with an equals sign below.
                    If strBuf.IndexOf(".bat") > -1 Then
                        bolcall_bat = True
                        intPointCall = strBuf.IndexOf(".bat")
                    ElseIf strBuf.IndexOf(".exe") > -1 Then
                        bolcall_bat = True
                        intPointCall = strBuf.IndexOf(".exe")
                    ElseIf strBuf.IndexOf(".ps1") > -1 Then
                        bolcall_bat = True
                        intPointCall = strBuf.IndexOf(".ps1")
                    ElseIf strBuf.IndexOf(".vbs") > -1 Then
                        bolcall_bat = True
                        intPointCall = strBuf.IndexOf(".vbs")
                    Else
                    End If
                End If

                If Not bolcall_bat Then Continue Do

                ' Direct calls from the top-level file keep call number 0. Inside a nested file
                ' each call line raises the shared counter. If a.bat is called from the top file
                ' and calls b.bat, b gets call number 1 and is later marked as a sub call.
                If bolRecursiveCall Then
                    mintCallNoNum += 1
                Else
                    mintCallNoNum = 0
                End If

                strBuf = strBuf.Replace("call ", " ")
                ' Relative .\ references are resolved against the folder of the file being read.
                strBuf = strBuf.Replace(".\", strFolder & "\")
                strBuf = strBuf.Trim

                intPoint = strBuf.IndexOf("=")
                ' When an equals sign appears before the extension, as in a set line assigning a
                ' path, only the text after it is kept as the path.
                If intPoint > -1 Then
                    If intPointCall < intPoint Then
                    Else
                        Try
                            strBuf = strBuf.Substring(intPoint + 1)
                        Catch ex As Exception
                        End Try
                    End If
                End If
                ' A bare name without any backslash is taken to live in the same folder as the
                ' calling file.
                If strBuf.IndexOf("\") > -1 Then
                Else
                    strBuf = strFolder & "\" & strBuf.Trim
                End If

                infAction.intActionNum = intActionNum
                infAction.intActionCallNo = intActionCallNo
                infAction.strFileNm = strBuf.Trim
                infAction.strArguments = ""
                infAction.strFolderwk = ""

                If strBuf.IndexOf(".bat") = -1 Then
                Else

                    ' Missing .bat files are not followed, so only files that can be opened are
                    ' scanned further.
                    pRetVal = pChk_File(strBuf)
                    If pRetVal = eRetCode.failed Then
                    Else
                        AnalysisBatFile(strBuf, intActionNum, mintCallNoNum, True)
                    End If
                    mbolOpenFile = False

                    mintCount -= 1
                End If

            Loop Until IsNothing(strBuf)

            objStreamBat.Close()


        Catch ex As Exception
        Finally

            ' The reader is closed only when it was opened, so a missing or unreadable file ends
            ' the scan quietly and still adds its own entry below.
            If Not bolReadStart Then
            Else
                objStreamBat.Close()
                objStreamBat.Dispose()
            End If

        End Try

        ' The entry records this file itself, overwriting whatever the loop last put in infAction,
        ' and takes the current counters.
        infAction.strFileNm = strFileBat
        infAction.intActionNum = intActionNum
        infAction.intActionCallNo = intActionCallNo
        infAction.intCallNoNum = mintCallNoNum
        infAction.lngAllNum = mlngCountAllNum

        ' Call number 0 means the file was reached directly from the task action, or is the action
        ' file itself; anything else is a nested call.
        If intActionCallNo = 0 Then
            infAction.bolCallSub = False
        Else
            infAction.bolCallSub = True
        End If

        minfActions.Add(infAction)

        ' In debug mode, one line per file shows its path and the four counters, for tracing the
        ' visit order.
        If pbolDebugMode Then

            Debug.Print(pAddRightSpace(strFileBat, 70) & ControlChars.Tab _
                        & infAction.lngAllNum.ToString("000") & ControlChars.Tab _
                        & infAction.intActionNum.ToString("000") & ControlChars.Tab _
                        & infAction.intActionCallNo.ToString("000") & ControlChars.Tab _
                        & infAction.intCallNoNum.ToString("000"))
        End If


    End Sub

    Private Sub DeleteDailyCSVFile(strPathPut As String)

        Dim strFileCsvs() As String = Nothing
        Dim strDelFiles As New List(Of String)
        Dim infFileinfo As New basFile.pinfFile
        ' Files created 91 days or more before now are deleted; newer ones stay.
        Dim datBase As Date = DateAdd(DateInterval.Day, -91, Now)

        Dim intCnt As Integer = 0

        Try
            ' Only the top folder is searched, and every .csv file there is subject to the age
            ' test, not just daily exports.
            strFileCsvs = System.IO.Directory.GetFiles(strPathPut, "*.csv", System.IO.SearchOption.TopDirectoryOnly)
            If strFileCsvs.Length = 0 Then Exit Try

            For intCnt = 0 To strFileCsvs.Length - 1
                ' Creation time, not last write time, decides the age.
                infFileinfo = pGetFileInfo(strFileCsvs(intCnt), False, True)
                If infFileinfo.DateCreate > datBase Then
                    Continue For
                End If
                strDelFiles.Add(strFileCsvs(intCnt))
            Next
            '' 削除
            If strDelFiles.Count = 0 Then Exit Try
            For intCnt = 0 To strDelFiles.Count - 1
                pFileDelete(strDelFiles(intCnt), "")
            Next


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Empties the clock, previous and next time boxes. Load calls it, and CalcNextTime fills the
    ''' last two at the first refresh.
    ''' </summary>
    Private Sub TextBoxClear()

        txtTimeNow.Text = ""
        txtTimePrev.Text = ""
        txtTimeNext.Text = ""

    End Sub
End Class
