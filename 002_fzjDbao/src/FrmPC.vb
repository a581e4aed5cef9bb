Public Class FrmPC

    ''' <summary>
    ''' Shared by both buttons, so the radio choice is applied whichever tab's button is pressed.
    ''' Close does not return, so the message below is saved in every case.
    ''' </summary>
    Private Sub CmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdOK.Click, CmdOK2.Click
        Dim sWords As String

            If RD0.Checked Then
                YourSpecialPC_Fri = "*"
                FrmMain.PicPC.BorderStyle = BorderStyle.None
                Me.Close()
            End If

            If RD1.Checked Then
                ' Rows end with CRLF, or with LF alone as Mono's TextBox ends a line typed with Enter.
                Dim s() As String = TextBox1.Text.Replace(vbNewLine, vbLf).Split(CChar(vbLf))
                Dim X As Int16 = 0
                Dim ss As String = ""
                For Each row As String In s
                    ' Skips rows of two characters or fewer and "#" rows, such as the hint text
                    ' Load puts in.
                    If Len(row.Trim) > 2 Then
                    If Microsoft.VisualBasic.Left(row.Trim, 1) <> "#" Then
                        ss &= row & "/"
                        X += 1
                    End If
                End If
                Next
            If X < 1 OrElse X > 10 Then
                MsgBox("请输入指定电脑的机器码，限10个以内，回车分隔。", MsgBoxStyle.Exclamation)
                Exit Sub
            Else
                YourSpecialPC_Fri = ss.Replace(vbNewLine, "").Replace(vbLf, "'~^`")
                    FrmMain.PicPC.BorderStyle = BorderStyle.FixedSingle
                End If
                addSubKey("YourSpeJQM", YourSpecialPC_Fri)
                Me.Visible = False
                Exmsgbox(X.ToString + "个机器码已指定。" & vbLf & YourSpecialPC_Fri, SoftName_Fri, 0, 4, "http://www.softmaker.example/")
                Me.Close()
            End If

            If RD2.Checked Then
                ' The trailing "/" matches the form Load searches for.
                YourSpecialPC_Fri = YourJQM_Fri + "/"
                FrmMain.PicPC.BorderStyle = BorderStyle.FixedSingle

                Me.Visible = False
            Exmsgbox("封装的EXE仅在本机可打开。" & vbLf & YourJQM_Fri, SoftName_Fri, 0, 4, "http://www.softmaker.example/")
            Me.Close()
        End If

        sWords = TextBox2.Text.Trim.Replace("|", "/")
        If Len(sWords) > 0 Then
            ' Truncation happens before newline encoding, so the stored text can exceed 100: each
            ' CRLF becomes 4 characters, and 100 characters with 3 line breaks store as 106.
            sWords = Microsoft.VisualBasic.Left(sWords, 100)
            sWords = sWords.Replace(vbNewLine, "'~^`")
            addSubKey("GivenWds", sWords)
            GivenWords_Fri = sWords
        End If

    End Sub

    Private Sub FrmPC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox2.Text = GivenWords_Fri.Replace("'~^`", vbNewLine)
        Dim sYourSpeJQM As String = getSubKey("YourSpeJQM")
        If sYourSpeJQM IsNot Nothing Then
            If InStr(sYourSpeJQM, YourJQM_Fri + "/") = 0 Then
                TextBox1.Text = YourJQM_Fri + vbNewLine
            End If
            ' An empty saved list shows the hint instead, replacing the machine code just added.
            If Len(sYourSpeJQM) > 0 Then
                TextBox1.Text &= sYourSpeJQM.Replace("/", vbNewLine)
            Else
                TextBox1.Text = "#点选[" & RD1.Text & "]后，在这里输入指定电脑的机器码，限10个以内，回车分隔。如：" + vbNewLine + vbNewLine + vbLf + YourJQM_Fri + vbNewLine
            End If
        Else
            TextBox1.Text = "#点选[" & RD1.Text & "]后，在这里输入指定电脑的机器码，限10个以内，回车分隔。如：" + vbNewLine + vbNewLine + vbLf + YourJQM_Fri + vbNewLine
        End If
        TextBox1.Enabled = False

        Me.BackgroundImage = FrmMain.GroupBox1.BackgroundImage
        RD0.BackColor = Color.Transparent
        RD1.BackColor = Color.Transparent
        RD2.BackColor = Color.Transparent
    End Sub


    Private Sub RD1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RD1.CheckedChanged
        TextBox1.Enabled = True
        TextBox1.SelectionStart = Len(TextBox1.Text) + 1
        TextBox1.Focus()
    End Sub

    Private Sub RD0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RD0.CheckedChanged
        TextBox1.Enabled = False
    End Sub

    Private Sub RD2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RD2.CheckedChanged
        TextBox1.Enabled = False
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        lblWDs.Text = "(字数:" & Len(TextBox2.Text) & ")"
    End Sub
End Class
