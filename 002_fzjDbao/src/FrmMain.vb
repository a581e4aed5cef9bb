''' <summary>
''' On load, fills the shared _Fri values the dialogs read (disk-serial machine code, window title,
''' saved message, allowed-PC list and registered flag), and PicPC and CmdZC open FrmPC and FrmZC.
''' </summary>
Public Class FrmMain

    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        YourJQM_Fri = GetHarddiskSn()
        SoftName_Fri = Me.Text
        ' Appending "" turns a missing value into an empty string, which F1 tests expect.
        GivenWords_Fri = getSubKey("GivenWds") & ""
        Dim sYourSpeJQM As String = getSubKey("YourSpeJQM")
        ' Only a saved, non-empty list gives PicPC its single border.
        If Len(sYourSpeJQM) > 0 Then
            YourSpecialPC_Fri = sYourSpeJQM
            PicPC.BorderStyle = BorderStyle.FixedSingle
        End If
        ' Registered only when the code FrmZC stored under the machine code is the one it checks.
        ZcYet_Fri = (getSubKey(YourJQM_Fri) = Encrypt(Mid(YourJQM_Fri, 3, 3), 1) + "i" + Encrypt(YourJQM_Fri, 1) + "8m9#")
    End Sub

    Private Sub PicPC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicPC.Click
        FrmPC.Show()
    End Sub

    Private Sub CmdZC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdZC.Click
        FrmZC.Show()
    End Sub
End Class
