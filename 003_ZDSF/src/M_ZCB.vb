''' <summary>
''' Reads, writes and deletes string values under one fixed HKEY_CURRENT_USER subkey, and can remove
''' the whole subkey; the two DelTreeKey variants with suffixes only fetch the root key.
''' </summary>
Module M_ZCB
    Public Function getSubKey(ByVal V As String) As String
        ' With errors skipped, a missing subkey or value leaves the result as Nothing.
        On Error Resume Next
        Dim KEY As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\ExcelFZJ_New")
        getSubKey = KEY.GetValue(V)
        KEY.Close()
    End Function
    Public Sub DelSubKey(ByVal V As String)
        '不要使用SetValue(V, "")改用删除key的值
        Dim KEY As Microsoft.Win32.RegistryKey
        Try
            ' Opened writable, which DeleteValue needs; a missing value throws and the empty Catch
            ' swallows it.
            KEY = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\ExcelFZJ_New", True)
            If KEY IsNot Nothing Then
                KEY.DeleteValue(V)
            End If
        Catch ex As Exception
        Finally
            If KEY IsNot Nothing Then KEY.Close()
        End Try
    End Sub
    Public Sub addSubKey(ByVal V As String, ByVal V1 As String)
        Dim KEY As Microsoft.Win32.RegistryKey
        KEY = Microsoft.Win32.Registry.CurrentUser
        Dim SubKey As Microsoft.Win32.RegistryKey
        ' CreateSubKey opens the subkey or creates it, so the first write needs no setup.
        SubKey = KEY.CreateSubKey("SOFTWARE\ExcelFZJ_New")
        SubKey.SetValue(V, V1)
        SubKey.Close()
    End Sub
    Public Sub DelTreeKey()
        Dim KEY As Microsoft.Win32.RegistryKey
        KEY = Microsoft.Win32.Registry.CurrentUser
        ' Deletes the subkey with all its values, and throws if the subkey is absent.
        KEY.DeleteSubKeyTree("SOFTWARE\ExcelFZJ_New")
    End Sub
    Public Sub DelTreeKey2()
        Dim KEY As Microsoft.Win32.RegistryKey
        KEY = Microsoft.Win32.Registry.CurrentUser
    End Sub
    Public Sub DelTreeKey_eGogo()
        Dim KEY As Microsoft.Win32.RegistryKey
        KEY = Microsoft.Win32.Registry.CurrentUser
    End Sub

End Module
