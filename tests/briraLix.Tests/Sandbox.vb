Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Threading

''' <summary>
''' A test's own Task Scheduler store (TASKSCHD_DIR) in a temp folder. Dispose removes it and what the
''' program wrote: the settings and csv folders and the export scripts beside the executable, the
''' Desktop CSV and the startup entry; PATH is put back.
''' </summary>
Public Class Sandbox
    Implements IDisposable

    ''' <summary>
    ''' Encoding used for the ini files and the CSV that the tests write and read.
    ''' </summary>
    Public Shared ReadOnly ShiftJis As Encoding = Encoding.GetEncoding("Shift-JIS")
    ''' <summary>
    ''' The Desktop CSV carries the machine name, so its path is fixed for a given host.
    ''' </summary>
    Public Shared ReadOnly DesktopCsv As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "TaskDetail_" & Environment.MachineName & ".csv")
    Public Shared ReadOnly DailyCsvFolder As String = Path.Combine(basFile.pGetPath2Exe(), "csv")
    ''' <summary>
    ''' A calendar trigger that starts at 03:00 and repeats every day.
    ''' </summary>
    Public Const DAILY_3AM As String = "<CalendarTrigger><StartBoundary>2026-01-01T03:00:00</StartBoundary><ScheduleByDay><DaysInterval>1</DaysInterval></ScheduleByDay></CalendarTrigger>"

    ''' <summary>
    ''' A new Guid per instance gives each test its own store folder.
    ''' </summary>
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "briraLix_" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' PATH is captured at construction so that Dispose can put it back.
    ''' </summary>
    Private ReadOnly mPath As String = Environment.GetEnvironmentVariable("PATH")

    ''' <summary>
    ''' TASKSCHD_DIR is pointed at the fresh folder, and the Desktop folder is created so the CSV
    ''' can be written there. Leftovers from earlier runs are then removed, so every test starts
    ''' with no settings.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(Folder)
        Environment.SetEnvironmentVariable("TASKSCHD_DIR", Folder)
        Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Desktop))
        RemoveWritten()
    End Sub

    Public Sub AddTask(name As String, triggers As String, actions As String, Optional enabled As Boolean = True)
        ' The trigger and action fragments are inserted without escaping, so callers must pass
        ' well-formed XML. enabled becomes "true" or "false".
        File.WriteAllText(Path.Combine(Folder, name & ".xml"),
            "<?xml version=""1.0""?><Task xmlns=""http://schemas.microsoft.com/windows/2004/02/mit/task""><Triggers>" & triggers &
            "</Triggers><Settings><Enabled>" & enabled.ToString.ToLower & "</Enabled></Settings><Actions>" & actions & "</Actions></Task>")
    End Sub

    Public Shared Function Exec(command As String, Optional arguments As String = "") As String
        ' The Arguments element is always written, and it is empty when no arguments are given.
        Return "<Exec><Command>" & command & "</Command><Arguments>" & arguments & "</Arguments></Exec>"
    End Function

    Public Sub AddHistory(taskName As String, time As Date, id As Integer)
        ' Each line is time, id and a backslash-prefixed task name, ending in LF, for example
        ' "2026/12/01 08:00:00,100,\Alpha". The invariant culture keeps the "/" separators.
        File.AppendAllText(Path.Combine(Folder, "history.csv"), time.ToString("yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture) & "," & id & ",\" & taskName & vbLf)
    End Sub

    Public Function WriteFile(name As String, ParamArray lines As String()) As String
        Dim file As String = Path.Combine(Folder, name)
        ' The batch lines are written in the default encoding, not Shift-JIS. The full path is
        ' returned for use in Exec.
        IO.File.WriteAllLines(file, lines)
        Return file
    End Function

    Public Shared Function SettingFile(name As String) As String
        ' The file name is the executable's route name, "_", and the given name, inside the app
        ' setting folder.
        Return Path.Combine(basComm.pGetFolderAppSetting(), basFile.pGetApp2RouteExecuteName() & "_" & name)
    End Function

    Public Shared Function ShowMain() As frmMain
        Dim frm As New frmMain
        frm.Show()
        ' Pumping lets Load and any queued messages run before the form is handed back.
        Pump()
        Return frm
    End Function

    ''' <summary>
    ''' AutoRun off first: the window refuses to close while it is on.
    ''' </summary>
    Public Shared Sub CloseMain(frm As frmMain)
        frm.chkAutoRun.Checked = False
        frm.Close()
        frm.Dispose()
    End Sub

    Public Shared Sub Pump(Optional milliseconds As Integer = 300)
        ' The condition is never true, so this always waits the full time while pumping messages.
        WaitFor(Function() False, milliseconds)
    End Sub

    Public Shared Function WaitFor(condition As Func(Of Boolean), Optional milliseconds As Integer = 15000) As Boolean
        ' The condition is checked at least once. It polls every 20 ms and returns True as soon as
        ' the condition holds, or False once the limit passes.
        Dim limit As Date = Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            If condition() Then Return True
            Thread.Sleep(20)
        Loop While Now < limit
        Return False
    End Function

    ''' <summary>
    ''' Raises a control's Click event, as a mouse click on a label does.
    ''' </summary>
    Public Shared Sub RaiseClick(control As Control)
        ' OnClick is protected, so it is reached through reflection.
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(control, {EventArgs.Empty})
    End Sub

    Private Shared Sub RemoveWritten()
        For Each folder As String In {basComm.pGetFolderAppSetting(), DailyCsvFolder}
            ' Directory.Delete throws on a folder that does not exist, hence the Exists check.
            ' File.Delete below does not throw on an absent file.
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Next
        For Each file As String In {"_basOSTaskExport.bat.txt", "_taskExport.ps1.txt"}
            IO.File.Delete(Path.Combine(basFile.pGetPath2Exe(), file))
        Next
        IO.File.Delete(DesktopCsv)
        basStartUp.pDelStartUp()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' PATH is restored before the store folder and the program's output are deleted.
        Environment.SetEnvironmentVariable("PATH", mPath)
        Directory.Delete(Folder, True)
        RemoveWritten()
    End Sub

End Class
