''' <summary>
''' Shows a countdown message box. Its text, title, icon index, countdown and link come from up to
''' five positional command-line arguments, with defaults for any left out. Load fills the controls
''' and starts the timer, and each tick lowers the shared DJS counter. Clicking the countdown label
''' stops the timer, so only OK closes the form.
''' </summary>
Public Class FrmMsgbox
    Public DJS As Int16

    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        ' The counter drops before it is shown and tested, so a start of 10 shows 9 down to 0,
        ' then shows -1 and closes on the eleventh tick.
        DJS = DJS - 1
        Me.lblDJS.Text = "此窗口将于【" + DJS.ToString + "】秒后自动关闭"
        If DJS < 0 Then Me.Close()
    End Sub

    Private Sub CmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdOK.Click
        Me.Close()
    End Sub

    Private Sub FrmMsgbox_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleCreated
        Dim hWnd As IntPtr = Me.Handle
        SetForegroundWindow(hWnd)
        BringWindowToTop(hWnd)
        ' Passing -1 as the insert-after handle (HWND_TOPMOST) keeps the box above other windows,
        ' and the NOSIZE and NOMOVE flags make the zero position and size be ignored.
        SetWindowPos(hWnd, New IntPtr(-1), 0, 0, 0, 0, SWP_NOSIZE Or SWP_NOMOVE Or &H10)
    End Sub

    Private Sub FrmMsgbox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblInfo.Text = ""
        Dim A(4) As String
        A(0) = "这是一个可用代码调用的倒计时消息提示窗口，" + vbLf + vbLf + "接受【5】个参数，参数之间用空格隔开：" + vbLf + vbLf + "提示内容(必须) 标题 图标 倒计时秒数 网址" + vbLf + "<参数中如有空格，用双引号隔开>"
        A(1) = "倒计时消息提示"
        A(2) = 0
        A(3) = 10
        A(4) = "http://www.msgtool.example/smp/"
        Dim p As Int16
        If My.Application.CommandLineArgs.Count > 0 Then
            p = 0
            ' Arguments fill A in order, so missing ones keep their defaults and any past the
            ' fifth are ignored.
            For Each i In My.Application.CommandLineArgs
                A(p) = i
                p = p + 1
                If p > 4 Then Exit For
            Next
        End If
        lblInfo.Text = A(0)
        Me.Text = A(1)
        ' The icon argument must be 0 to 2, indexing ImageList1's three images; any other keeps icon 0.
        If Not IsNumeric(A(2)) OrElse CDbl(A(2)) < 0 OrElse CDbl(A(2)) > 2 Then A(2) = 0
        PicIcon.Image = ImageList1.Images.Item(CInt(A(2)))
        DJS = A(3)
        lblURL.Text = A(4)
        Timer1.Enabled = True
    End Sub

    Private Sub lblDJS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDJS.Click
        Timer1.Enabled = False
        Me.lblDJS.Text = "(点击【确定】手动关闭本提示)"
    End Sub

    Private Sub lblURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblURL.Click
        ShellExecute(Me.Handle, "open", lblURL.Text, "", "", 1)
    End Sub

End Class
