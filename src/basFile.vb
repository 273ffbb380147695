Imports System.IO
Imports System.Reflection

Module basFile

    ''' <summary>
    ''' Only DateCreate is filled, by pGetFileInfo.
    ''' </summary>
    Public Structure pinfFile
        Public DateCreate As Date
    End Structure

    ''' <summary>
    ''' 実行ファイルのフォルダ
    ''' </summary>
    Public Function pGetPath2Exe() As String
        Return Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location)
    End Function

    Public Function pGetAppExeName() As String
        Return Path.GetFileName(Assembly.GetExecutingAssembly().Location)
    End Function

    ''' <summary>
    ''' 拡張子を除いた実行ファイル名
    ''' </summary>
    Public Function pGetApp2RouteExecuteName() As String
        ' For briraLix.exe this gives briraLix, the name used for setting files and for the
        ' startup registry value.
        Return Path.GetFileNameWithoutExtension(pGetAppExeName())
    End Function

    Public Function pAdd_PathFile(ByVal strPath As String, ByVal strFile As String) As String
        Return pAdd_PathFileNet(strPath, strFile)
    End Function

    Public Function pAdd_PathFileNet(ByVal strPath As String, ByVal strFile As String) As String
        ' Path.Combine returns strFile alone when it is rooted, so an absolute file name ignores
        ' strPath.
        Return Path.Combine(strPath, strFile)
    End Function

    Public Function pChk_File(ByVal strPathFile As String) As eRetCode
        If File.Exists(strPathFile) Then Return eRetCode.ok
        Return eRetCode.failed
    End Function

    ''' <summary>
    ''' ファイルがあれば削除する。strMsg の使い道はどの呼出し元にも現れない。
    ''' </summary>
    Public Sub pFileDelete(ByVal strPathFile As String, ByVal strMsg As String)
        Try
            ' A missing file is not an error, and a failed delete (a locked file, no rights) is
            ' ignored.
            If File.Exists(strPathFile) Then File.Delete(strPathFile)
        Catch ex As Exception

        End Try
    End Sub

    Public Sub pCreateFolder(ByVal strPath As String)
        Try
            ' CreateDirectory also makes missing parents and does nothing when the folder exists.
            Directory.CreateDirectory(strPath)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' フォルダ部分 : 最後の "\" か "/" の前まで (AnalysisBatFile は "\" でパスを組む)
    ''' </summary>
    Public Function pGetFilePathName2PathNameNet(ByVal strPathFile As String) As String
        ' Either separator counts on every platform: "C:\a\b.bat" gives "C:\a", and a bare "b.bat"
        ' gives "".
        Dim intPos As Integer = strPathFile.LastIndexOfAny({"\"c, "/"c})
        If intPos = -1 Then Return ""
        Return strPathFile.Substring(0, intPos)
    End Function

    ''' <summary>
    ''' 拡張子 (ドット無し)
    ''' </summary>
    Public Function pGetFileName2ExtendNameNet(ByVal strPathFile As String) As String
        ' ".bat" becomes "bat"; a name without an extension gives "".
        Return Path.GetExtension(strPathFile).TrimStart("."c)
    End Function

    Public Function pGetFileInfo(ByVal strPathFile As String, ByVal bolFlag1 As Boolean, ByVal bolFlag2 As Boolean) As pinfFile
        Dim infFile As New pinfFile
        ' Both flags are ignored. For a missing file, GetCreationTime does not throw but returns a
        ' fixed earliest date.
        infFile.DateCreate = File.GetCreationTime(strPathFile)
        Return infFile
    End Function

    ''' <summary>
    ''' デスクトップ (無ければ作る)
    ''' </summary>
    Public Function pGetPath2DeskTop() As String
        Dim strFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        pCreateFolder(strFolder)
        Return strFolder
    End Function

    ''' <summary>
    ''' エクスプローラでフォルダ、または taskschd.msc などを開く
    ''' </summary>
    Public Sub pOpenExplorer(ByVal strPath As String)
        Try
            ' The path is quoted so that one path with spaces stays one argument; a start failure
            ' is ignored.
            Process.Start("explorer.exe", """" & strPath & """")
        Catch ex As Exception

        End Try
    End Sub

End Module
