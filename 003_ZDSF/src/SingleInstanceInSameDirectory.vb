' Allows one running process per executable path, using a session-local named mutex that embeds
' the full path. Call EnsureSingleInstanceInSameDirectory at startup; True means this process now
' owns the mutex and keeps it for its lifetime.
Imports System.Threading

Public Class SingleInstanceInSameDirectory
    ''' <summary>
    ''' A backslash is only allowed after the "Local" namespace prefix, so the path's backslashes
    ''' become slashes.
    ''' </summary>
    Private Shared ReadOnly _mutexName As String = _
           "Local\" + _
           "{Process-" + _
            Path.GetFullPath(Application.ExecutablePath).Replace("\", "/") + _
            "}"
    ' Held while the program runs: a mutex the garbage collector takes is released with it.
    Private Shared _mutex As Mutex

    Public Shared Function EnsureSingleInstanceInSameDirectory() As Boolean
        Dim result As Boolean
        Dim mutex As Mutex = Nothing
        Dim createdNew = False

        Try
            mutex = New Mutex(True, _mutexName, createdNew)
        Catch ex As WaitHandleCannotBeOpenedException
            Return False
        End Try

        ' An existing mutex means another process from the same path is running, so the handle is
        ' closed and False is returned.
        If Not createdNew Then
            mutex.Close()
            result = False
        Else
            _mutex = mutex
            result = True
        End If

        Return result
    End Function

End Class
