''' <summary>
''' Declares the user32 and shell32 entry points and position flags that the message box uses to
''' raise itself to topmost and to open its link.
''' </summary>
Module M_Sub
    '显示窗体
    Public Const SWP_SHOWWINDOW = &H40
    Public Const SWP_NOMOVE = &H2
    Public Const SWP_NOSIZE = &H1
    ''' <summary>
    ''' Auto lets the runtime pick the ANSI or Unicode user32 entry, while ShellExecute below is
    ''' bound to its ANSI form by name.
    ''' </summary>
    Public Declare Auto Function SetForegroundWindow Lib "user32.dll" _
    (ByVal hWnd As IntPtr) As Boolean
    Public Declare Auto Function SetWindowPos Lib "user32.dll" _
   (ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, _
    ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, _
    ByVal cy As Integer, ByVal uFlags As Integer) As Boolean
    Public Declare Auto Function BringWindowToTop Lib "user32.dll" _
         (ByVal hWnd As IntPtr) As Boolean

    '打开网址
    Public Declare Function ShellExecute Lib "shell32.dll" _
   Alias "ShellExecuteA" _
  (ByVal hWnd As Int32, _
   ByVal lpOperation As String, _
   ByVal lpFile As String, _
   ByVal lpParameters As String, _
   ByVal lpDirectory As String, _
   ByVal nShowCmd As Int32) As Int32
    Public Const SW_SHOW As Integer = 5
    Public Const SWP_FRAMECHANGED As Integer = &H20
End Module
