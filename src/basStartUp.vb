Imports Microsoft.Win32

Module basStartUp

    ''' <summary>
    ''' ログオン時に起動するプログラムの登録先 (値の名前は実行ファイル名)
    ''' </summary>
    Private Const mKEY_RUN As String = "Software\Microsoft\Windows\CurrentVersion\Run"

    Public Function pChkStartUp() As eRetCode
        pChkStartUp = eRetCode.failed
        Try
            Using objKey As RegistryKey = Registry.CurrentUser.OpenSubKey(mKEY_RUN, False)
                If objKey Is Nothing Then Exit Function
                ' The result is ok only when the current user's Run key exists and has a value
                ' named after the exe without its extension; what the value holds is not checked.
                If objKey.GetValue(pGetApp2RouteExecuteName()) Is Nothing Then Exit Function
            End Using
            pChkStartUp = eRetCode.ok
        Catch ex As Exception

        End Try
    End Function

    Public Function pCreateStatUp(ByVal strArguments As String) As eRetCode
        pCreateStatUp = eRetCode.failed
        Try
            Using objKey As RegistryKey = Registry.CurrentUser.CreateSubKey(mKEY_RUN)
                ' The value is the quoted full exe path followed by the arguments. Trim drops the
                ' trailing space when strArguments is empty, leaving only the quoted path.
                objKey.SetValue(pGetApp2RouteExecuteName(), ("""" & pAdd_PathFileNet(pGetPath2Exe(), pGetAppExeName()) & """ " & strArguments).Trim)
            End Using
            pCreateStatUp = eRetCode.ok
        Catch ex As Exception

        End Try
    End Function

    Public Function pDelStartUp() As eRetCode
        pDelStartUp = eRetCode.failed
        Try
            Using objKey As RegistryKey = Registry.CurrentUser.OpenSubKey(mKEY_RUN, True)
                ' DeleteValue with False does not throw for a missing value, so removing an absent
                ' entry, or finding no key, still returns ok.
                If objKey IsNot Nothing Then objKey.DeleteValue(pGetApp2RouteExecuteName(), False)
            End Using
            pDelStartUp = eRetCode.ok
        Catch ex As Exception

        End Try
    End Function

End Module
