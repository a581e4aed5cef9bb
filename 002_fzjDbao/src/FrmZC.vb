''' <summary>
''' Registration dialog with two modes, chosen on load by the shared flag ZcYet_Fri. When the flag
''' is True it shows fields for pasting a user's code and issuing a reply code; otherwise it shows
''' this machine's YourJQM_Fri and checks a pasted code. Button1_Click picks its branch from
''' TxtJQM.Visible, which Load sets from that same flag, so the two must stay in step. A successful
''' check sets ZcYet_Fri and stores the machine code and entered code through addSubKey.
''' </summary>
Public Class FrmZC

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Me.TxtJQM.Visible = True Then
            '在软件发布人界面
            Dim jqms() As String

            ' Split always returns at least one element, so jqms(0) exists even for empty text or
            ' text without "|".
            jqms = TxtJQM.Text.Split("|"c)

            ' Only the part before the first "|" is validated, but the whole TxtJQM text is
            ' encoded into the reply.
            If Encrypt(Me.txtSBM2.Text) = jqms(0) Then
                Me.TxtZCM.Text = Encrypt(Me.TxtJQM.Text, 2)

                Clipboard.SetData(DataFormats.Text, Me.TxtZCM.Text)
                MsgBox("注册码已被复制到剪切板，请发送给你的用户。" & vbLf & Me.TxtZCM.Text, 0 + 64, "为用户生成注册码")
            Else
                MsgBox("请输入正确的软件识别码。", 0 + 48, "注意")
                Exit Sub
            End If
        Else
            ' 输入的注册码
            Dim zcm As String = Me.TxtZCM.Text
            ' 正确的注册码
            Dim zzcm As String = Encrypt(Mid(YourJQM_Fri, 3, 3), 1) + "i" + Encrypt(YourJQM_Fri, 1) + "8m9#"

            If zcm = zzcm Then
                ZcYet_Fri = True

                ' 把机器码和注册码写到注册表里
                addSubKey(YourJQM_Fri, zcm)

                Me.Close()
                MsgBox(YourJQM_Fri + "您已经成功注册。", 0 + 64, "恭喜")
            Else
                ' A failed match clears the flag even if it was already set.
                ZcYet_Fri = False
                MsgBox("请重新贴入正确的注册码。", 0 + 48, YourJQM_Fri + "注意")

            End If
        End If


    End Sub

    Private Sub FrmZC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If ZcYet_Fri = True Then
            TxtJQM.Visible = True
            TxtZCM.Enabled = False
            PicPasteJQM.Visible = True
            lblJQM.Visible = False
            PicLogin.Visible = False
            TxtZCM.Height = 45   ' 改变运行时里面text 的高度
            txtSBM2.Visible = True
            lblSBM2.Visible = True
        Else
            TxtJQM.Visible = False
            TxtZCM.Enabled = True
            PicPasteJQM.Visible = False
            lblJQM.Visible = True
            PicLogin.Visible = True
            TxtZCM.Height = 92
            txtSBM2.Visible = False
            lblSBM2.Visible = False
        End If
        ' Set in both modes; clicking copies YourJQM_Fri without this suffix.
        lblJQM.Text = YourJQM_Fri & "(点击复制)"
    End Sub


    Private Sub lblJQM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblJQM.Click
        Clipboard.SetData(DataFormats.Text, YourJQM_Fri)
        MsgBox("机器码已被复制到剪切板，请发送给封装机团队。" & vbLf & _
            "官网 www.packager.example QQ:10000000" & vbLf & _
            YourJQM_Fri, MsgBoxStyle.Information)
    End Sub

    Private Sub PicLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicLogin.Click
        ' 对于客户，贴入注册码
        TxtZCM.Text = Clipboard.GetText
    End Sub

    Private Sub PicPasteJQM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicPasteJQM.Click
        ' 对于开发者贴入用户的JQM
        TxtJQM.Text = Clipboard.GetText
    End Sub

    Private Sub Button1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button1.MouseMove

        ' Tooltip follows the same flag that chose the mode in FrmZC_Load.
        If ZcYet_Fri = True Then
            ToolTip1.SetToolTip(sender, "给用户生成注册码")
        Else
            ToolTip1.SetToolTip(sender, "确定")
        End If
    End Sub
End Class
