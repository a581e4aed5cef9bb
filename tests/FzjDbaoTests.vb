''' <summary>002's dialogs, started through FrmMain as the program joins them.</summary>
Public Class FzjDbaoTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each starts with the program's registry tree
    ''' gone (False: no error if absent): unregistered, with no list or message.
    ''' </summary>
    Public Sub New()
        Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\ExcelFZJ_New", False)
        ' Exmsgbox() runs tools\exmsgbox.exe from the program's own folder.
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory.Replace("/tests/", "/002_fzjDbao/src/")
    End Sub

    ''' <summary>
    ''' Closes every form after each test, so the default instances are fresh next time.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAllForms()
    End Sub

    ''' <summary>
    ''' The first Show of the default FrmMain runs FrmMain_Load, which fills the shared _Fri values
    ''' the asserts read.
    ''' </summary>
    Private Shared Function StartMain() As FrmMain
        MyForms.Forms.FrmMain.Show()
        Return MyForms.Forms.FrmMain
    End Function

    ''' <summary>
    ''' FrmPC is opened the way a user does, through FrmMain's PicPC handler.
    ''' </summary>
    Private Shared Function OpenPC() As FrmPC
        ClickOn(StartMain().PicPC)
        Return MyForms.Forms.FrmPC
    End Function

    <Fact>
    Public Sub F1_StartSetsWhatTheDialogsReadAndOpensThem()
        Dim main As FrmMain = StartMain()
        Assert.Equal(fzjDbao.M_Sub.GetHarddiskSn(), YourJQM_Fri)
        Assert.Equal(main.Text, SoftName_Fri)
        Assert.Equal("", GivenWords_Fri)
        Assert.False(CBool(ZcYet_Fri))
        Assert.Equal(BorderStyle.None, main.PicPC.BorderStyle)
        ClickOn(main.PicPC)
        Assert.True(MyForms.Forms.FrmPC.Visible)
        main.CmdZC.PerformClick()
        Assert.True(MyForms.Forms.FrmZC.Visible)
        ' Unregistered, FrmZC hides TxtJQM; F7 shows it visible once ZcYet_Fri is True.
        Assert.False(MyForms.Forms.FrmZC.TxtJQM.Visible)
    End Sub

    <Fact>
    Public Sub F1_StartReadsSavedListAndMessage()
        ' The list keeps a '/' after each code; in the saved message the sequence '~^` comes back
        ' in FrmPC as vbNewLine.
        fzjDbao.M_Zcb.addSubKey("YourSpeJQM", "M0001/M0002/")
        fzjDbao.M_Zcb.addSubKey("GivenWds", "hello'~^`world")
        Dim main As FrmMain = StartMain()
        Assert.Equal("M0001/M0002/", YourSpecialPC_Fri)
        Assert.Equal(BorderStyle.FixedSingle, main.PicPC.BorderStyle)
        Assert.Equal("hello" & vbNewLine & "world", OpenPC().TextBox2.Text)
    End Sub

    <Fact>
    Public Sub F2_AnyPC()
        Dim pc As FrmPC = OpenPC()
        ' The border is set first so the test can see RD0 clear it.
        MyForms.Forms.FrmMain.PicPC.BorderStyle = BorderStyle.FixedSingle
        pc.RD0.Checked = True
        pc.CmdOK.PerformClick()
        Assert.Equal("*", YourSpecialPC_Fri)
        Assert.Equal(BorderStyle.None, MyForms.Forms.FrmMain.PicPC.BorderStyle)
        Assert.True(pc.IsDisposed)
    End Sub

    <Fact>
    Public Sub F3_ListedPCs_RowsOfThreeOrMoreAndNoHashAreStored()
        Dim pc As FrmPC = OpenPC()
        pc.RD1.Checked = True
        ' Rows end with CRLF, or with LF alone as Mono's TextBox ends a line typed with Enter.
        pc.TextBox1.Text = "#hint M9999" & vbLf & "AB" & vbNewLine & "M0001" & vbLf & "M0002" & vbNewLine & "M0003"
        ' Of the five rows, '#hint M9999' (has #) and 'AB' (under three characters) are dropped;
        ' three codes are stored, each followed by '/', and the notice counts 3.
        pc.CmdOK.PerformClick()
        Dim saved As String = fzjDbao.M_Zcb.getSubKey("YourSpeJQM")
        Assert.Equal(saved, YourSpecialPC_Fri)
        Assert.Equal("M0001/M0002/M0003/", saved)
        Assert.Equal(BorderStyle.FixedSingle, MyForms.Forms.FrmMain.PicPC.BorderStyle)
        ' The notice is a separate exmsgbox.exe process, found through its command line.
        Assert.True(NoticeShown("3个机器码已指定。"))
        ' Reopened, the box lists this machine's code first, then the stored codes, each followed
        ' by vbNewLine.
        Assert.Equal(YourJQM_Fri & vbNewLine & "M0001" & vbNewLine & "M0002" & vbNewLine & "M0003" & vbNewLine, OpenPC().TextBox1.Text)
    End Sub

    <Fact>
    Public Sub F3_NoCodeEnteredWarnsAndSavesNothing()
        Dim pc As FrmPC = OpenPC()
        pc.RD1.Checked = True
        ' Even this machine's code is skipped behind a '#', and 'AB' is too short, so no code
        ' qualifies: a warning appears, nothing is saved and the dialog stays open.
        pc.TextBox1.Text = "#" & YourJQM_Fri & vbNewLine & "AB"
        Dim shown As List(Of String) = Dismissing(Sub() pc.CmdOK.PerformClick())
        Assert.Equal({"请输入指定电脑的机器码，限10个以内，回车分隔。"}, shown)
        Assert.Null(fzjDbao.M_Zcb.getSubKey("YourSpeJQM"))
        Assert.False(pc.IsDisposed)
    End Sub

    <Fact>
    Public Sub F4_ThisPCOnly()
        Dim pc As FrmPC = OpenPC()
        pc.RD2.Checked = True
        pc.CmdOK.PerformClick()
        ' RD2 stores only this machine's code, with its trailing '/'.
        Assert.Equal(YourJQM_Fri & "/", YourSpecialPC_Fri)
        Assert.Equal(BorderStyle.FixedSingle, MyForms.Forms.FrmMain.PicPC.BorderStyle)
        Assert.True(NoticeShown("封装的EXE仅在本机可打开。" & vbLf & YourJQM_Fri))
    End Sub

    <Fact>
    Public Sub F5_MessageIsCountedCutAt100AndShownAgain()
        Dim pc As FrmPC = OpenPC()
        pc.TabControl1.SelectedTab = pc.TabPage2
        ' 97 characters, '|', CRLF and 'tail' make 104, all counted in lblWDs; the cut at 100
        ' drops 'tail'.
        Dim words As String = New String("字"c, 97) & "|" & vbNewLine & "tail"
        pc.TextBox2.Text = words
        Assert.Equal("(字数:" & words.Length & ")", pc.lblWDs.Text)
        pc.CmdOK2.PerformClick()
        ' The cut comes before the line break is encoded, so 100 characters store as 102.
        Dim expected As String = New String("字"c, 97) & "/'~^`"
        Assert.Equal(expected, fzjDbao.M_Zcb.getSubKey("GivenWds"))
        Assert.Equal(expected, GivenWords_Fri)
        ' The '|' stays '/' on reopening, while the encoded break returns as vbNewLine.
        Assert.Equal(New String("字"c, 97) & "/" & vbNewLine, OpenPC().TextBox2.Text)
    End Sub

    <Fact>
    Public Sub F6_Unregistered_MachineCodeCopied_WrongCodeRefused()
        StartMain().CmdZC.PerformClick()
        Dim zc As FrmZC = MyForms.Forms.FrmZC
        zc.TabControl1.SelectedTab = zc.TabPage2
        ' The click copies the machine code to the clipboard and opens a message box, which
        ' Dismissing closes.
        Dismissing(Sub() ClickOn(zc.lblJQM))
        Assert.Equal(YourJQM_Fri, Clipboard.GetText())
        Clipboard.SetText("not-a-registration-code")
        ' PicLogin pastes the clipboard text into TxtZCM.
        ClickOn(zc.PicLogin)
        Assert.Equal("not-a-registration-code", zc.TxtZCM.Text)
        ' A wrong code leaves nothing stored under the machine code, so ZcYet_Fri stays false and
        ' FrmMain_Load's check would fail on next start too.
        Dim shown As List(Of String) = Dismissing(Sub() zc.Button1.PerformClick())
        Assert.Equal({"请重新贴入正确的注册码。"}, shown)
        Assert.False(CBool(ZcYet_Fri))
        Assert.Null(fzjDbao.M_Zcb.getSubKey(YourJQM_Fri))
        Assert.False(zc.IsDisposed)
    End Sub

    <Fact>
    Public Sub F7_PublisherViewGivesARegistrationCodeForTheRightIdentification()
        StartMain()
        ' Setting ZcYet_Fri before opening FrmZC makes it show the publisher controls, such as
        ' TxtJQM.
        ZcYet_Fri = True
        MyForms.Forms.FrmMain.CmdZC.PerformClick()
        Dim zc As FrmZC = MyForms.Forms.FrmZC
        zc.TabControl1.SelectedTab = zc.TabPage2
        Assert.True(zc.TxtJQM.Visible)
        ' The pasted user code is the encrypted identification 'SBM-123', a '|', then a machine
        ' code.
        Dim userCode As String = fzjDbao.M_Sub.Encrypt("SBM-123") & "|4250069447"
        Clipboard.SetText(userCode)
        ClickOn(zc.PicPasteJQM)
        zc.txtSBM2.Text = "wrong"
        ' An identification that doesn't match is refused and TxtZCM stays empty.
        Assert.Equal({"请输入正确的软件识别码。"}, Dismissing(Sub() zc.Button1.PerformClick()))
        Assert.Equal("", zc.TxtZCM.Text)
        zc.txtSBM2.Text = "SBM-123"
        Dismissing(Sub() zc.Button1.PerformClick())
        ' With the matching identification, the registration code is mode-2 Encrypt of the whole
        ' pasted user code, also put on the clipboard.
        Assert.Equal(fzjDbao.M_Sub.Encrypt(userCode, 2), zc.TxtZCM.Text)
        Assert.Equal(zc.TxtZCM.Text, Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub F8_MachineCodeIsThisDisksSerial()
        Dim sn As String = fzjDbao.M_Sub.GetHarddiskSn()
        ' The machine code is 1 to 12 digits, never "0", and fzjDbao and ZDSF read the same value.
        Assert.Matches("^[0-9]{1,12}$", sn)
        Assert.NotEqual("0", sn)
        Assert.Equal(sn, ZDSF.MSub.GetHarddiskSn())
    End Sub

    <Fact>
    Public Sub F9_EncryptModesAndDecrypt()
        ' With no mode, Encrypt gives text that Decrypt turns back.
        Dim plain As String = fzjDbao.M_Sub.Encrypt("机器码4250069447")
        Assert.Equal("机器码4250069447", fzjDbao.M_Sub.Decrypt(plain))
        ' A last digit d is replaced by the d-th character of the mode's table; other endings are kept.
        Assert.Equal(plain & "5", fzjDbao.M_Sub.Encrypt("机器码4250069447", 1))
        Assert.Equal(plain & "0", fzjDbao.M_Sub.Encrypt("机器码4250069447", 2))
        Assert.Equal(fzjDbao.M_Sub.Encrypt("abc") & "c", fzjDbao.M_Sub.Encrypt("abc", 2))
        ' Input Decrypt can't decode gives an empty string, not an exception.
        Assert.Equal("", fzjDbao.M_Sub.Decrypt("not base64"))
    End Sub

    <Fact>
    Public Sub F9_ToGMKRanges()
        ' Each size is divided down to its unit with two decimals: 1536 / 1024 = 1.50 KB, 3145728
        ' / 1024² = 3.00 MB.
        Assert.Equal("512.00 bys", fzjDbao.M_Sub.ToGMK(512))
        Assert.Equal("1.50 KB", fzjDbao.M_Sub.ToGMK(1536))
        Assert.Equal("3.00 MB", fzjDbao.M_Sub.ToGMK(3145728))
        Assert.Equal("2.00 GB", fzjDbao.M_Sub.ToGMK(2147483648UL))
        Assert.Equal("1.00 TB", fzjDbao.M_Sub.ToGMK(1099511627776UL))
    End Sub

    <Fact>
    Public Sub F9_SliceSizeRoundTripAndFallback()
        ' A size of 800 KB maps to a slice code in 16–30 and 1 KB to one in 1–15.
        Dim n As Long = fzjDbao.M_Sub.GetNewConstLen(800 * 1024)
        Assert.InRange(n, 16, 30)
        Assert.InRange(fzjDbao.M_Sub.GetNewConstLen(1024), 1, 15)
        For i As Short = 1 To 30
            ' The code from CovertNumto30 turns back into a slice of code × 51200 bytes, e.g. 2
            ' gives 102400.
            fzjDbao.M_Sub.GetNewConstLen4JB(fzjDbao.M_Sub.CovertNumto30(i))
            Assert.Equal(i * 51200L, fzjDbao.M_Sub.ConstfsLen_Fri)
        Next
        ' An unknown code falls back to 3 × 51200 = 153600 bytes.
        fzjDbao.M_Sub.GetNewConstLen4JB("99")
        Assert.Equal(3 * 51200L, fzjDbao.M_Sub.ConstfsLen_Fri)
    End Sub

    <Fact>
    Public Sub F9_DigitsSurviveCovert10toNumAndBack()
        ' The trailing zeros survive the round trip.
        Assert.Equal("12345678900", fzjDbao.M_Sub.CovertNumto10(fzjDbao.M_Sub.Covert10toNum("12345678900")))
    End Sub

    <Fact>
    Public Sub F10_RegistryValuesAndExcelTrust()
        fzjDbao.M_Zcb.addSubKey("k", "v")
        Assert.Equal("v", fzjDbao.M_Zcb.getSubKey("k"))
        fzjDbao.M_Zcb.DelSubKey("k")
        Assert.Null(fzjDbao.M_Zcb.getSubKey("k"))
        ' Deleting a value that is already gone raises nothing.
        fzjDbao.M_Zcb.DelSubKey("k")
        ' The key is made first; EnableTrust then sets the named value to 1 under Excel's Security
        ' key for the version given.
        Registry.CurrentUser.CreateSubKey("Software\Microsoft\Office\16.0\Excel\Security").Close()
        fzjDbao.M_Zcb.EnableTrust("AccessVBOM", "16.0")
        Assert.Equal(1, Registry.CurrentUser.OpenSubKey("Software\Microsoft\Office\16.0\Excel\Security").GetValue("AccessVBOM"))
    End Sub

End Class
