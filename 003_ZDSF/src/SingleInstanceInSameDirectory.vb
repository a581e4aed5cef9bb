Imports System.Threading

Public Class SingleInstanceInSameDirectory
    Private Shared ReadOnly _mutexName As String = _
           "Local\" + _
           "{{Process-" + _
            "{Process.GetCurrentProcess().Id}-" + _
            "{Path.GetFullPath(Application.ExecutablePath)}" + _
            "}"

    Public Shared Function EnsureSingleInstanceInSameDirectory() As Boolean
        Dim result As Boolean
        Dim mutex As Mutex = Nothing
        Dim createdNew = False

        Try
            mutex = New Mutex(True, _mutexName, createdNew)
        Catch ex As WaitHandleCannotBeOpenedException
            Return False
        End Try

        If Not createdNew Then
            mutex.Close()
            result = False
        Else
            result = True
        End If

        Return result
    End Function

End Class
