' Reads, writes and deletes string values under the current user's SOFTWARE\ExcelFZJ_New key, and
' sets a DWORD of 1 in the per-user Office Security key for a given Office version. Registry paths
' are case-insensitive, so the differently cased paths here refer to the same key.
Imports Microsoft.Win32
Imports System
Imports System.Drawing
Imports System.Environment
Imports System.Runtime.InteropServices
Imports System.Security.Permissions

Module M_Zcb
    Public Sub EnableTrust(ByVal V As String, ByVal officeVersion As String)
        Dim regKey As RegistryKey
        '' Open the Excel Security subKey in the Office registry.
        Dim strRegPath As String = "Software\Microsoft\Office\" & officeVersion & "\Excel\Security"
        ' The key must already exist: OpenSubKey returns Nothing for a missing key, and the
        ' SetValue call then throws.
        regKey = Registry.CurrentUser.OpenSubKey(strRegPath, True)

        regKey.SetValue(V, 1, RegistryValueKind.DWord)
        regKey.Close()

    End Sub

#Region "函数-getSubKey,addSubKey,DelSubKey-获取/写/删除注册表"

    Public Function getSubKey(ByVal V As String) As String
        ' With errors skipped, a missing key or value leaves the result as Nothing instead of
        ' raising an error.
        On Error Resume Next
        Dim RegKeys As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\ExcelFZJ_New")
        getSubKey = RegKeys.GetValue(V)
        RegKeys.Close()

    End Function

    Public Sub DelSubKey(ByVal V As String)
        Dim RegKeys As RegistryKey
        Try
            RegKeys = Registry.CurrentUser.OpenSubKey("Software\ExcelFZJ_New", True)
            If RegKeys IsNot Nothing Then
                ' DeleteValue throws for a missing value name; the empty Catch ignores this and
                ' any other failure.
                RegKeys.DeleteValue(V)
            End If
        Catch rEx As Exception
        Finally
            If RegKeys IsNot Nothing Then RegKeys.Close()
        End Try
    End Sub

    Public Sub addSubKey(ByVal V As String, ByVal V1 As String)
        Dim RegKeys As RegistryKey
        RegKeys = Registry.CurrentUser
        ' CreateSubKey opens the key if it exists and creates it otherwise, so this works on first
        ' run. V1 is stored as a string value.
        Dim SubKey As RegistryKey = RegKeys.CreateSubKey("SOFTWARE\ExcelFZJ_New")
        SubKey.SetValue(V, V1)
        SubKey.Close()
    End Sub


#End Region

End Module
