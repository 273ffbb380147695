Option Explicit On
Option Strict On

Imports System
Imports System.Management
Imports System.Net.NetworkInformation
Imports System.Net
Imports System.Net.Dns
Imports System.Net.Sockets


Module basCommNet4

#Region "デバッグ用定数定義"

    '-------------------------------------------
    'デバッグ用の定数定義
    '未定義の時はリリースビルドとなります

#Const CommDEBUG = 9            'JPN UNICODE 文字コード MS932
#Const CommDEBUG = 0            'JPN UNICODE 文字コード MS932 ok
#Const CommHOMMEDEBUG = 1       'HOME暫定デバッグ：実際には使用されないコードを通過させる

#End Region 'デバッグ用定数定義

    ''' <summary>
    ''' Waits about mSec milliseconds in 10 ms slices, pumping the message loop after each slice so
    ''' the UI keeps responding during the wait.
    ''' </summary>
    Public Sub pSleepDoEvents(ByVal mSec As Long)

        Dim i As Long

        ' The wait is rounded up to a multiple of 10 ms: 25 runs for i = 0, 10 and 20, giving
        ' about 30 ms; zero or a negative value skips the loop entirely.
        For i = 0 To mSec - 1 Step 10
            System.Threading.Thread.Sleep(10)
            System.Windows.Forms.Application.DoEvents()
        Next i
    End Sub

    'URLデコード
    Public Function pURLDecode(ByVal strIn As String) As String
        Dim wURLDe As String
        ' Starting from the input means any decode failure returns the string unchanged.
        wURLDe = strIn

        Try
            wURLDe = System.Net.WebUtility.UrlDecode(strIn) 'URLデコード

        Catch ex As Exception

        End Try

        Return wURLDe
    End Function

End Module
