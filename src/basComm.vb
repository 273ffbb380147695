Imports System.IO
Imports System.Reflection

Module basComm

    ''' <summary>
    ''' Functions in these modules set their result to failed first and switch to ok only as the
    ''' last step of the Try, so an early Exit Function or any caught exception returns failed.
    ''' </summary>
    Public Enum eRetCode
        ok = 0
        failed = 1
    End Enum

    Public Enum eGetSave
        eGet = 0
        eSave = 1
    End Enum

    Public pRetVal As eRetCode = eRetCode.ok
    Public pbolDebugMode As Boolean = False

    Private Const mFOLDER_APP_SETTING As String = "AppSetting"

    ''' <summary>
    ''' デバッグモード : Debug ビルドの時だけ True (DEBUG 定数が未定義ならリリースビルド)
    ''' </summary>
    Public Function pGetDebugMode() As Boolean
#If DEBUG Then
        pbolDebugMode = True
#Else
        pbolDebugMode = False
#End If
        Return pbolDebugMode
    End Function

    ''' <summary>
    ''' バージョン : bolFull の時は 4 桁 (1.2.3.4)、それ以外は 3 桁 (1.2.3)
    ''' </summary>
    Public Function pGetAppVersion(ByVal bolFull As Boolean) As String
        Dim objVersion As Version = Assembly.GetExecutingAssembly().GetName().Version
        If bolFull Then Return objVersion.ToString(4)
        Return objVersion.ToString(3)
    End Function

    Public Function pGetComputerName() As String
        Return Environment.MachineName
    End Function

    Public Sub pDoevents()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' 数値に変換する。文字・数値・列挙値を受け、Nothing、空文字、数値でない文字は 0
    ''' </summary>
    Public Function pIn2Number(ByVal objValue As Object) As Double
        ' IsNumeric screens out Nothing, empty text and text such as "abc" before CDbl, which
        ' would throw on them; "800" gives 800.
        If Not IsNumeric(objValue) Then Return 0
        Return CDbl(objValue)
    End Function

    ''' <summary>
    ''' 文字に変換する。Nothing と DBNull は ""。strFormat がある時、日付と数値はその書式にする。
    ''' bolFlag1 と bolFlag2 の使い道はどの呼出し元にも現れないので、何もしない。
    ''' </summary>
    Public Function pIn2String(ByVal objValue As Object, ByVal bolFlag1 As Boolean, ByVal strFormat As String, ByVal bolFlag2 As Boolean) As String
        If objValue Is Nothing OrElse IsDBNull(objValue) Then Return ""
        ' strFormat must not be Nothing, since its Length is read. Strings are not IFormattable,
        ' so a string comes back unchanged whatever the format, while 3.5 with "0.00" gives
        ' "3.50".
        If strFormat.Length > 0 AndAlso TypeOf objValue Is IFormattable Then
            Return CType(objValue, IFormattable).ToString(strFormat, Nothing)
        End If
        Return objValue.ToString
    End Function

    Public Function pIsDate(ByVal strValue As String, ByVal bolFlag As Boolean) As Boolean
        Return IsDate(strValue)
    End Function

    Public Function pAddRightSpace(ByVal strValue As String, ByVal intLength As Integer) As String
        ' Pads to a fixed width for aligned columns, e.g. ("DAILY", 9) gives DAILY plus four
        ' spaces; a longer string is returned whole, not cut.
        Return strValue.PadRight(intLength)
    End Function

    ''' <summary>
    ''' 色を OLE 色番号の文字にする。pGetSaveColorSetting は ColorTranslator.FromOle で読み戻す。
    ''' </summary>
    Public Function pConvColor2NumberRGB(ByVal colValue As Color) As String
        ' ToOle drops alpha and, for a plain colour, puts red in the low byte, so pure red gives
        ' 255 and pure blue 16711680.
        Return ColorTranslator.ToOle(colValue).ToString
    End Function

    ''' <summary>
    ''' ボタン (入れ子の中も) を使用可・不可にする。テキストボックスとチェックボックスはフラグが True の時だけ
    ''' </summary>
    Public Sub pEnabledCommandBoutton(ByVal objParent As Control, ByVal bolEnabled As Boolean, ByVal bolTextBox As Boolean, ByVal bolCheckBox As Boolean)
        ' Walks every child at every depth. Only the Enabled of buttons changes, and that of text
        ' and check boxes when their flags allow; containers and other controls keep their own
        ' state.
        For Each objControl As Control In objParent.Controls
            If TypeOf objControl Is Button Then
                objControl.Enabled = bolEnabled
            ElseIf TypeOf objControl Is TextBox Then
                If bolTextBox Then objControl.Enabled = bolEnabled
            ElseIf TypeOf objControl Is CheckBox Then
                If bolCheckBox Then objControl.Enabled = bolEnabled
            End If
            pEnabledCommandBoutton(objControl, bolEnabled, bolTextBox, bolCheckBox)
        Next
    End Sub

    ''' <summary>
    ''' 処理中のメッセージを最前面に表示し、終われば隠す。intFlag の使い道はどの呼出し元にも現れない。
    ''' </summary>
    Public Sub pShowMessageLabel(ByVal objForm As Form, ByVal objLabel As Label, ByVal bolShow As Boolean, ByVal strMsg As String, ByVal intFlag As Integer)
        objLabel.Text = strMsg
        objLabel.Visible = bolShow
        If bolShow Then objLabel.BringToFront()
        ' Refresh paints the form at once, so the label shows even while the caller keeps the UI
        ' thread busy with the work it announces.
        objForm.Refresh()
    End Sub

    ''' <summary>
    ''' フォームの大きさ (bolSize) と位置 (bolLocation) を設定フォルダの &lt;exe名&gt;_&lt;フォーム名&gt;.ini に保存・復元する。
    ''' 残りのフラグの使い道はどの呼出し元にも現れないので、何もしない。
    ''' </summary>
    Public Function pGetSaveFormSetting(ByVal bolGet As eGetSave, ByVal objForm As Form, ByVal bolSize As Boolean, ByVal bolFlag2 As Boolean, ByVal bolLocation As Boolean,
                                        ByVal bolFlag4 As Boolean, ByVal bolFlag5 As Boolean, ByVal bolFlag6 As Boolean, ByVal bolFlag7 As Boolean, ByVal bolFlag8 As Boolean) As eRetCode
        ' For briraLix.exe and frmMain this is AppSetting\briraLix_frmMain.ini beside the exe;
        ' getting the folder also creates it.
        Dim strFile As String = pAdd_PathFile(pGetFolderAppSetting(), pGetApp2RouteExecuteName() & "_" & objForm.Name & ".ini")
        Dim iPos As Integer = 0
        Dim intValue As Integer = 0
        pGetSaveFormSetting = eRetCode.failed

        Try
            If bolGet = eGetSave.eGet Then
                If Not File.Exists(strFile) Then Exit Function
                For Each strBuf As String In File.ReadAllLines(strFile, System.Text.Encoding.GetEncoding("Shift-JIS"))
                    ' InStr is 1-based and gives 0 when there is no colon, so the dash lines are
                    ' skipped. In "FORM_TOP:120" iPos is 9, the key keeps its colon and the value
                    ' is "120". The "# File Make Date:" line matches no case.
                    iPos = InStr(strBuf, ":")
                    If iPos = 0 Then Continue For
                    ' A non-numeric value becomes 0 and so sets that size or position to 0. A
                    ' value beyond Integer range makes CInt throw, which ends the read with failed
                    ' while the lines before it stay applied.
                    intValue = CInt(pIn2Number(Mid(strBuf, iPos + 1)))
                    Select Case Mid(strBuf, 1, iPos)
                        Case "FORM_WIDTH:"
                            If bolSize Then objForm.Width = intValue
                        Case "FORM_HEIGHT:"
                            If bolSize Then objForm.Height = intValue
                        Case "FORM_TOP:"
                            If bolLocation Then objForm.Top = intValue
                        Case "FORM_LEFT:"
                            If bolLocation Then objForm.Left = intValue
                    End Select
                Next
            Else
                ' The file is rewritten, not appended to, so a save with bolSize False drops any
                ' size saved earlier.
                Using fs As New StreamWriter(strFile, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
                    fs.WriteLine("------------------------------------------------------")
                    fs.WriteLine("# File Make Date:" & Format(Now, "yyyy/MM/dd HH:mm:ss"))
                    fs.WriteLine("------------------------------------------------------")
                    If bolSize Then
                        fs.WriteLine("FORM_WIDTH:" & objForm.Width.ToString)
                        fs.WriteLine("FORM_HEIGHT:" & objForm.Height.ToString)
                    End If
                    If bolLocation Then
                        fs.WriteLine("FORM_TOP:" & objForm.Top.ToString)
                        fs.WriteLine("FORM_LEFT:" & objForm.Left.ToString)
                    End If
                End Using
            End If
            pGetSaveFormSetting = eRetCode.ok
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' 設定フォルダ : 実行ファイルの横の AppSetting (無ければ作る)
    ''' </summary>
    Public Function pGetPath2GalratecAppSettingExeRoute() As String
        Dim strFolder As String = pAdd_PathFileNet(pGetPath2Exe(), mFOLDER_APP_SETTING)
        ' pCreateFolder swallows errors, so the path is returned even when the folder could not be
        ' made, and the later file access fails in its own Try.
        pCreateFolder(strFolder)
        Return strFolder
    End Function

    Public Function pGetFolderAppSetting() As String
        Return pGetPath2GalratecAppSettingExeRoute()
    End Function

    Public Sub pOpenFileTextEditor(ByVal strPathFile As String)
        Try
            ' The path is quoted so that spaces stay in one argument. notepad.exe is found through
            ' the search path, and a failure to start is ignored.
            Process.Start("notepad.exe", """" & strPathFile & """")
        Catch ex As Exception

        End Try
    End Sub

End Module
