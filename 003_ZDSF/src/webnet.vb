' Shared network helpers: a GUID-based seed for Random, a synchronous GET that decodes the reply
' as GB2312, and a remote check of a registration expiry date. Failures come back as strings that
' start with "Err:" rather than as exceptions, the same convention Jiebao uses.
Imports System.Net.NetworkInformation

Public Class webnet
    Public Shared Function GetRandomSeedbyGuid() As Integer
        ' The hash of a fresh GUID gives Random objects created in quick succession different
        ' seeds, unlike the default time-based seed.
        Return Guid.NewGuid().GetHashCode
    End Function
    '执行同步get请求，取得回复的html
    Public Shared Function GetWebPage(ByVal url As String) As String
        Dim [req] As System.Net.HttpWebRequest = CType(System.Net.HttpWebRequest.Create(url), System.Net.HttpWebRequest)
        req.Method = "GET"
        ' The timeout is 2000 ms; only WebException is caught, so a timeout returns a message,
        ' while other exceptions reach the caller.
        req.Timeout = 2000
        GetWebPage = String.Empty
        Try
            Using res As System.Net.HttpWebResponse = CType(req.GetResponse, System.Net.HttpWebResponse)
                Using sr As New System.IO.StreamReader(res.GetResponseStream, System.Text.Encoding.GetEncoding("GB2312"))
                    GetWebPage = sr.ReadToEnd
                End Using
            End Using
        Catch ex As System.Net.WebException
            If ex.Status = Net.WebExceptionStatus.Timeout Then
                GetWebPage = "Err:请求超时"
            Else
                GetWebPage = "Err:" + ex.Message
            End If
        End Try
    End Function
    ''' <summary>
    ''' Requests the registration page with maker and a random six-digit number. It takes reply line
    ''' index 8, strips the label and "&lt;BR/&gt;", drops the first character, and returns the date
    ''' if it lies in the future. Fewer than 12 lines gives "Err:OutTime".
    ''' </summary>
    Public Shared Function YourJQMInRemote(ByVal maker As String) As String
        'XLH是P201304150001形式，算出来的
        If System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable() = False Then
            Return "Err:尚未联网"
        End If
        Dim ii As New Random(GetRandomSeedbyGuid)
        Dim u As String = "http://reg.example/user/REG/seek.asp?XLH=" & maker & "&rNum=" & ii.Next(100001, 999999).ToString
        Dim S As String = GetWebPage(u)
        Dim SS() As String = S.Split(vbLf)
        If SS.Length > 11 Then
            S = SS(8).Replace("过期时间", "").Replace("<BR/>", "")
            S = Mid(S, 2)
            If IsDate(S) Then
                ' A negative difference means the expiry moment has already passed.
                If DateDiff(DateInterval.Second, Now, CDate(S)) < 0 Then
                    Return "Err:已过期" & S
                Else
                    Return S
                End If
            Else
                Return "Err:并非日期"
            End If
        Else
            Return "Err:OutTime"
        End If
    End Function
    Public Shared Function IsNetworkAvailable() As Boolean
        Return System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
    End Function
End Class
