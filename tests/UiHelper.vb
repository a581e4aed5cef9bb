''' <summary>
''' Drives the forms as a user would, without ever waiting on a modal window.
''' </summary>
Friend Module UiHelper

    ''' <summary>A click on a label or picture box (Control.OnClick is protected).</summary>
    Sub ClickOn(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>Runs the message loop for the given time, or until done() is true.</summary>
    Sub Pump(ByVal ms As Integer, Optional ByVal done As Func(Of Boolean) = Nothing)
        Dim endAt As Date = Date.Now.AddMilliseconds(ms)
        Do While Date.Now < endAt AndAlso (done Is Nothing OrElse Not done())
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>Runs action; each message box it opens is closed at once. Returns their texts.</summary>
    Function Dismissing(ByVal action As Action) As List(Of String)
        Dim texts As New List(Of String)
        Dim closer As New Timer() With {.Interval = 50}
        AddHandler closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        Dim textField As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                        If textField IsNot Nothing AndAlso f.Visible Then
                                            texts.Add(CStr(textField.GetValue(f)))
                                            f.Close()
                                        End If
                                    Next
                                End Sub
        closer.Start()
        Try
            action()
        Finally
            closer.Stop()
            closer.Dispose()
        End Try
        Return texts
    End Function

    ''' <summary>Closes every form the test left open.</summary>
    Sub CloseAllForms()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
    End Sub

    ''' <summary>True once a running exmsgbox notice (its command line in /proc) shows text.</summary>
    Function NoticeShown(ByVal text As String) As Boolean
        Dim endAt As Date = Date.Now.AddSeconds(5)
        Do
            For Each dir As String In Directory.GetDirectories("/proc")
                Try
                    Dim cmd As String = System.Text.Encoding.UTF8.GetString(File.ReadAllBytes(dir & "/cmdline"))
                    If cmd.Contains("exmsgbox.exe") AndAlso cmd.Contains(text) Then Return True
                Catch ex As IOException
                Catch ex As UnauthorizedAccessException
                End Try
            Next
            Pump(100)
        Loop While Date.Now < endAt
        Return False
    End Function

End Module
