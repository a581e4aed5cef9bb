' Network helpers for a remote expiry check. GetWebPage fetches a page and reports any
' WebException as text starting with "Err:". YourJQMInRemote builds a query URL from a serial and
' reads a date from a fixed line of the reply. Every failure comes back as a string starting with
' "Err:" rather than as an exception.
Imports System.IO
Imports System.Net
Imports System.Text
Public Class webnet
    Public Shared Function GetRandomSeedbyGuid() As Integer
        ' A Guid hash gives a different seed for each call, even when several Random instances are
        ' created within the same clock tick.
        Return Guid.NewGuid().GetHashCode
    End Function
    Public Shared Function GetWebPage(ByVal url As String) As String
        Dim mreq As HttpWebRequest = DirectCast(HttpWebRequest.Create(url), HttpWebRequest)
        mreq.Method = "GET"
        ' Timeout is 2000 ms. The body is decoded as GB2312 whatever the server declares.
        mreq.Timeout = 2000
        Dim theResult As String = String.Empty
        Try
            Using mres As HttpWebResponse = DirectCast(mreq.[GetResponse](), HttpWebResponse)
                Using sr As StreamReader = New StreamReader(mres.GetResponseStream(), System.Text.Encoding.GetEncoding("GB2312"))
                    theResult = sr.ReadToEnd()
                End Using
            End Using
        Catch e As WebException
            ' Only WebException is caught; other exceptions, such as a malformed URL, reach the
            ' caller.
            If e.Status = WebExceptionStatus.Timeout Then
                theResult = "Err:请求超时"
            Else
                theResult = "Err:" & e.Message
            End If
        End Try
        Return theResult
    End Function
    ''' <summary>
    ''' 输入制造序列号,返回所从JQM日期或错误提示
    ''' </summary>
    ''' <param name="maker">制造序列号</param>
    ''' <returns>以年月日时分秒表示的时间非英文日期23:59:59...如:2013年12月25日 23:59:59</returns>
    Public Shared Function YourJQMInRemote(ByVal maker As String) As String
        Dim szURL As String
        Dim restr As String
        Dim arr() As String
        Dim rnd1 As System.Random = New Random(webnet.GetRandomSeedbyGuid)
        If Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then
            szURL = _
                "http://www.softhost.example/FZJ_user/REG/seek.asp?XLH=" & maker & "&rNum=" & rnd1.Next(100001, 999999).ToString
            restr = GetWebPage(szURL)
            arr = restr.Split(ControlChars.Lf)
            ' At least 12 lines are required. An "Err:" text from GetWebPage is a single line, so
            ' it also ends up as "Err:OutTime".
            If arr.Length > 11 Then
                restr = arr(8).Replace("过期时间", "").Replace("<BR/>", "")
                restr = Mid(restr, 2)
                If IsDate(restr) Then
                    ' A date earlier than now yields "Err:已过期" followed by the date; a date equal
                    ' to or after now is returned as is.
                    If DateDiff(DateInterval.Second, Now, CDate(restr)) < 0 Then
                        YourJQMInRemote = "Err:已过期" & restr
                    Else
                        YourJQMInRemote = restr
                    End If
                Else
                    YourJQMInRemote = "Err:并非日期"
                End If
            Else
                YourJQMInRemote = "Err:OutTime"
            End If
        Else
            YourJQMInRemote = "Err:尚未联网"
        End If
    End Function
    Public Shared Function IsNetworkAvailable() As Boolean
        Return Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable
    End Function
End Class
