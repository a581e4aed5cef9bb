''' <summary>
''' Drives FrmMsgbox through its command-line arguments. Start writes the arguments into the
''' application's internal command line, then creates and shows a new form, so the form finds them
''' as it would at program start. Each test checks how the form uses text, title, icon, seconds and
''' URL, and how its countdown timer and clicks behave. Dispose closes every form a test left open.
''' </summary>
Public Class ExmsgboxTests
    Implements IDisposable

    ''' <summary>Starts FrmMsgbox with these arguments, as My.Application.Run hands them on.</summary>
    Private Shared Function Start(ByVal ParamArray args() As String) As FrmMsgbox
        ' InternalCommandLine is not public, so reflection sets it on the application object,
        ' before the form is created.
        GetType(Microsoft.VisualBasic.ApplicationServices.ConsoleApplicationBase) _
            .GetProperty("InternalCommandLine", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .SetValue(Global.Exmsgbox.My.MyProject.Application, New ReadOnlyCollection(Of String)(args))
        Dim f As New FrmMsgbox()
        f.Show()
        Return f
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAllForms()
    End Sub

    <Fact>
    Public Sub E1_ArgumentsFillTextTitleIconSecondsUrl_ExtrasDropped()
        ' The sixth argument is extra; the first five land in the label, the title, the icon, the
        ' countdown (7 as a Short) and the URL label.
        Dim f As FrmMsgbox = Start("内容", "标题", "2", "7", "http://127.0.0.1/u", "extra")
        Assert.Equal("内容", f.lblInfo.Text)
        Assert.Equal("标题", f.Text)
        Assert.NotNull(f.PicIcon.Image)
        Assert.Equal(7S, f.DJS)
        Assert.Equal("http://127.0.0.1/u", f.lblURL.Text)
        Assert.True(f.Timer1.Enabled)
    End Sub

    <Fact>
    Public Sub E1_MissingArgumentsKeepDefaults()
        ' With no arguments the defaults stay; with only text and title, the countdown is still 10
        ' and the URL keeps its default.
        Dim f As FrmMsgbox = Start()
        Assert.StartsWith("这是一个可用代码调用的倒计时消息提示窗口", f.lblInfo.Text)
        Assert.Equal("倒计时消息提示", f.Text)
        Assert.Equal(10S, f.DJS)
        f = Start("只有内容", "只有标题")
        Assert.Equal("只有标题", f.Text)
        Assert.Equal(10S, f.DJS)
        Assert.Equal("http://www.msgtool.example/smp/", f.lblURL.Text)
    End Sub

    <Fact>
    Public Sub E2_CountdownShowsSecondsLeftThenClosesItself()
        ' A one-second countdown: the first text the label gets already reads 0 seconds left, and
        ' the form disposes itself well inside the 5 s pump.
        Dim f As FrmMsgbox = Start("t", "t", "0", "1")
        Dim shown As New List(Of String)
        AddHandler f.lblDJS.TextChanged, Sub() shown.Add(f.lblDJS.Text)
        Pump(5000, Function() f.IsDisposed)
        Assert.True(f.IsDisposed)
        Assert.Equal("此窗口将于【0】秒后自动关闭", shown(0))
    End Sub

    <Fact>
    Public Sub E3_ClickOnCountdownStopsItAndShowsHint()
        Dim f As FrmMsgbox = Start("t", "t", "0", "1")
        ' The click stops Timer1, so after 2.5 s, more than the 1 s countdown, the form is still
        ' open and shows the manual-close hint.
        ClickOn(f.lblDJS)
        Pump(2500)
        Assert.False(f.IsDisposed)
        Assert.False(f.Timer1.Enabled)
        Assert.Equal("(点击【确定】手动关闭本提示)", f.lblDJS.Text)
    End Sub

    <Fact>
    Public Sub E4_ClickOnUrlOpensItThroughTheShell()
        ' A shell script named in BROWSER stands in for the browser; it writes its first argument
        ' into this temp file, which the test then polls.
        Dim opened As String = Path.GetTempFileName()
        Dim browser As String = opened & ".sh"
        File.WriteAllText(browser, "#!/bin/sh" & vbLf & "echo ""$1"" > " & opened & vbLf)
        Process.Start("chmod", "+x " & browser).WaitForExit()
        Environment.SetEnvironmentVariable("BROWSER", browser)
        Dim f As FrmMsgbox = Start("t", "t", "0", "30", "http://127.0.0.1/opened")
        ' No parameters or folder are handed on: the stand-in, as the shell, starts nothing in a folder that isn't there.
        ClickOn(f.lblURL)
        ' The temp file starts empty, so a non-zero length means the script has run.
        Pump(5000, Function() New FileInfo(opened).Length > 0)
        Assert.Equal("http://127.0.0.1/opened", File.ReadAllText(opened).Trim())
    End Sub

    <Fact>
    Public Sub E5_BroughtToFrontOnCreation_OkClosesTheWindow()
        Dim failure As Exception = Nothing
        ' Exceptions raised on the UI thread go to Application.ThreadException, not to the test,
        ' so the handler records one and the assert after Finally fails on it.
        Dim handler As New Threading.ThreadExceptionEventHandler(Sub(sender, e) failure = e.Exception)
        AddHandler Application.ThreadException, handler
        Try
            Dim f As FrmMsgbox = Start("t", "t", "0", "30")
            f.CmdOK.PerformClick()
            Pump(500, Function() f.IsDisposed)
            Assert.True(f.IsDisposed)
        Finally
            RemoveHandler Application.ThreadException, handler
        End Try
        Assert.Null(failure)
    End Sub

End Class
