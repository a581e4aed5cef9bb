''' <summary>
''' The remote expiry look-up against the registration-server stand-in (stubs/RegServer), which the
''' test command starts and names as the HTTP proxy (http_proxy).
''' </summary>
Public Class RemoteTests

    <Fact>
    Public Sub F11_Z4_TheServerRefusesAsExpired()
        Assert.StartsWith("Err:已过期", fzjDbao.webnet.YourJQMInRemote("4250069447"))
        Assert.StartsWith("Err:已过期", ZDSF.webnet.YourJQMInRemote("P201304150001"))
    End Sub

    <Fact>
    Public Sub F11_Z4_NoServerAnsweringIsOutTime()
        Dim proxy As Net.IWebProxy = Net.WebRequest.DefaultWebProxy
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:9")
        Try
            Assert.Equal("Err:OutTime", fzjDbao.webnet.YourJQMInRemote("4250069447"))
            Assert.Equal("Err:OutTime", ZDSF.webnet.YourJQMInRemote("4250069447"))
        Finally
            Net.WebRequest.DefaultWebProxy = proxy
        End Try
    End Sub

End Class
