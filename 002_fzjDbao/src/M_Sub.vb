' Shared helpers for a licensing and file-splitting program: reading the C: volume serial, showing
' a message through an external program, DES encryption of strings, formatting byte counts, and a
' reversible digit-to-character encoding. Encrypt and Decrypt share the module-level key field and
' the fixed IV, so a string round-trips only when both use the same first eight key characters.
' For chunk sizes, GetNewConstLen picks a number n from 1 to 30 and sets ConstfsLen_Fri.
' CovertNumto30 turns n into a two-character pair from nChars. GetNewConstLen4JB later looks that
' pair up to restore the same ConstfsLen_Fri.
Imports Microsoft.VisualBasic.Interaction
Imports System.Runtime.InteropServices
Imports System
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography


Module M_Sub

#Region "全局变量"

    Friend ZcYet_Fri As String

    Friend SoftName_Fri As String

    Friend YourJQM_Fri As String

    Friend ExcelFZJVer_Fri As String

    Friend ExcelVer_Fri As String

    Friend curEXEPath_Fri As String

    Friend MadeByZC_Fri As String

    Friend YourSpecialPC_Fri As String = "*"

    Friend GivenWords_Fri As String

    Friend DateCanUse_Fri As DateTime

    ''' <summary>
    ''' Chunk length in bytes; both writers in this module store n × 1024 × 50, so with n from 1 to
    ''' 30 it ranges from 51200 to 1536000.
    ''' </summary>
    Friend ConstfsLen_Fri As Long

#End Region

#Region "函数-const,DLLImport部分"

    ''' <summary>
    ''' Win32 SetWindowPos flag values, combined with Or for uFlags; SW_SHOW is a show-window
    ''' command value of the kind ShellExecute's nShowCmd takes.
    ''' </summary>
    Public Const SWP_SHOWWINDOW = &H40

    Public Const SWP_NOMOVE = &H2

    Public Const SWP_NOSIZE = &H1

    Public Const SW_SHOW = 5

    Public Const SWP_FRAMECHANGED = &H20

    <DllImport("user32.dll", EntryPoint:="SetWindowPos", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Public Function SetWindowPos(ByVal hWnd As IntPtr, _
    ByVal hWndInsertAfter As IntPtr, _
    ByVal X As Integer, _
    ByVal Y As Integer, _
    ByVal cx As Integer, _
    ByVal cy As Integer, _
    ByVal uFlags As Integer) As Boolean
    End Function

    ' 获取硬盘序列号 
    Private Declare Function GetVolumeInformation Lib "kernel32" Alias _
        "GetVolumeInformationA" (ByVal lpRootPathName As String, _
        ByVal lpVolumeNameBuffer As String, ByVal nVolumeNameSize As Integer, _
        ByRef lpVolumeSerialNumber As Long, ByVal lpMaximumComponentLength As Integer, _
        ByVal lpFileSystemFlags As Integer, ByVal lpFileSystemNameBuffer As String, _
        ByVal nFileSystemNameSize As Integer) As Integer

    Public Declare Auto Function FindWindow Lib "user32.dll" (ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr

    Public Declare Auto Function FindWindowEx Lib "user32.dll" (ByVal hwndParent As IntPtr, ByVal hwndChildAfter As IntPtr, ByVal lpszClass As String, ByVal lpszWindow As String) As IntPtr

    Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hWnd As Int32, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Int32) As Int32

#End Region

#Region "函数-GetHarddiskSn-获取本地硬盘序列号"
    ''' <summary>
    ''' Reads the volume serial of drive C: only, so the value changes if that volume is
    ''' reformatted. All other volume details are fetched but ignored.
    ''' </summary>
    Public Function GetHarddiskSn()
        Dim VolumeSerialNumber As Long
        Dim MaximumComponentLength, FileSystemFlags As Integer
        ' The API writes into these strings, so they are preallocated as null-filled buffers
        ' before the call.
        Dim VolumeName As String = New String(ControlChars.NullChar, 255)
        Dim FileSystemName As String = New String(ControlChars.NullChar, 255)
        Dim RootPathName As String = "C:\"
        GetVolumeInformation(RootPathName, VolumeName, 256, VolumeSerialNumber, MaximumComponentLength, FileSystemFlags, FileSystemName, 256)
        ' Left converts the Long serial to its decimal text and keeps at most the first 12
        ' characters; a shorter number is returned whole.
        Return Left(VolumeSerialNumber, 12)

    End Function
#End Region

#Region "函数-Exmsgbox-提示"
    ''' <summary>
    ''' 用法实例: Exmsgbox("信息说明", "请求警示")
    ''' </summary>
    ''' <param name="info">内容</param>
    ''' <param name="title">标题</param>
    ''' <param name="icon_index">选0为"警告"图标和响铃,选1为"感叹"图标和响铃,其他为"关于"图标不响铃(可缺)</param>
    ''' <param name="duration_seconds">自动关闭时间(秒),宜设大些,如需1分钟输入60,可缺</param>
    Public Sub Exmsgbox(ByVal info As String, _
    Optional ByVal title As String = "视听密播专家", _
    Optional ByVal icon_index As Integer = 0, _
    Optional ByVal duration_seconds As Integer = 5, _
    Optional ByVal url As String = "http://www.softhost.example/smp/")
        ' Runs tools\exmsgbox.exe relative to the current working directory, without waiting for
        ' it to close. Each argument is wrapped in double quotes, and any double quotes inside
        ' info, title or url become single quotes so the argument boundaries stay intact.
        Shell("tools\exmsgbox.exe " & Space(1) & """" & Replace(info, """", "'") & """" & Space(1) & """" & _
              Replace(title, """", "'") & """" & Space(1) & """" & icon_index.ToString & """" & Space(1) & """" & _
              duration_seconds.ToString & """" & Space(1) & """" & Replace(url, """", "'") & """")

    End Sub

#End Region

#Region "函数-Encrypt-使用DES加密"

    '对应Visual Basic 
    Private key() As Byte = {}
    ''' <summary>
    ''' The same fixed IV is used for both directions. Changing it makes every previously encrypted
    ''' string undecryptable.
    ''' </summary>
    Private IV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
    Private Const EncryptionKey As String = "PLACEHOLDER_KEY"
    '篡改参照:  Encrypt、Decrypt
    Function Encrypt(ByVal stringToEncrypt As String, Optional ByVal IsLevel1 As Short = 0, Optional ByVal keyStr As String = "") As String
        '本程序加密,keyStr只取前8位
        Dim EndAdd As String
        Try
            If Len(keyStr) = 0 Then keyStr = EncryptionKey
            ' DES needs exactly 8 key bytes. A key with fewer than 8 characters, or with
            ' multi-byte UTF-8 characters, makes CreateEncryptor throw, and the Catch then returns
            ' an empty string.
            key = System.Text.Encoding.UTF8.GetBytes(Left(keyStr, 8))
            Dim des As New DESCryptoServiceProvider()
            Dim inputByteArray() As Byte
            inputByteArray = Encoding.UTF8.GetBytes(stringToEncrypt)
            Dim ms As New MemoryStream()
            Dim cs As New CryptoStream(ms, des.CreateEncryptor(key, IV), CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            ' FlushFinalBlock writes the padded last block; without it, ms would lack the final
            ' 8-byte block and decryption would fail.
            cs.FlushFinalBlock()
            Dim ret1 As String = Convert.ToBase64String(ms.ToArray())
            EndAdd = Right(stringToEncrypt, 1)
            Select Case IsLevel1
                Case 1
                    ' A trailing digit d is replaced by the d-th entry of this list, and a
                    ' non-digit last character is appended unchanged. For example, level 1 with
                    ' input ending in "3" appends "@".
                    If IsNumeric(EndAdd) Then EndAdd = Choose(CInt(EndAdd), "6", "I", "@", "R", "v", "S", "5", "L", "n", "1")
                    ret1 = Mid(4, 2) & ret1 & EndAdd
                    ret1 = ret1.Replace("|", "@")
                Case 2
                    If IsNumeric(EndAdd) Then EndAdd = Choose(CInt(EndAdd), "3", "P", "@", "8", "e", "2", "0", "i", "q", "^")
                    ret1 = Mid(3, 2) & ret1 & EndAdd
                    ret1 = ret1.Replace("|", "@")
                Case Else
            End Select
            ' With IsLevel1 = 0 the result is plain Base64, which is the form Decrypt reads back
            ' directly.
            Encrypt = ret1
        Catch ex As Exception
            Encrypt = ""
        End Try
    End Function
#End Region

#Region "函数-Decrypt-使用DES解密"
    '篡改参照:  Encrypt、Decrypt
    Function Decrypt(ByVal stringToDecrypt As String, Optional ByVal keyStr As String = "") As String
        '本程序解密,keyStr只取前8位

        Try

            Dim inputByteArray(stringToDecrypt.Length) As Byte
            If Len(keyStr) = 0 Then keyStr = EncryptionKey
            key = System.Text.Encoding.UTF8.GetBytes(Left(keyStr, 8))
            Dim des As New DESCryptoServiceProvider()
            ' Input that is not valid Base64, or a wrong key, raises an exception, so the function
            ' returns "" instead of throwing.
            inputByteArray = Convert.FromBase64String(stringToDecrypt)
            Dim ms As New MemoryStream()
            Dim cs As New CryptoStream(ms, des.CreateDecryptor(key, IV), CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            cs.FlushFinalBlock()
            Dim utf8Enc As System.Text.Encoding = System.Text.Encoding.UTF8
            Return utf8Enc.GetString(ms.ToArray())
        Catch ex As Exception
            Return ""
        End Try

    End Function
#End Region

#Region "函数-ToGMK-计算机文件大小单位转换函数"
    ''' <summary>
    ''' Each range has a fixed unit; for example, 1536 bytes falls in the KB case and gives 1536 /
    ''' 1024 = "1.50 KB". Digit grouping in FormatNumber follows the current culture.
    ''' </summary>
    Function ToGMK(ByVal BytesCaller As ULong) As String
        Try
            Dim Value As Double
            Select Case BytesCaller
                ' 1099511627776 is 1024^4, so this is the TB threshold; the cases below use
                ' 1024^3, 1024^2 and 1024.
                Case Is >= 1099511627776UL
                    Value = BytesCaller / 1099511627776
                    ToGMK = FormatNumber(Value, 2) & " TB"
                Case 1073741824UL To 1099511627775UL
                    Value = BytesCaller / (1024 * 1024 * 1024)
                    ToGMK = FormatNumber(Value, 2) & " GB"
                Case 1048576UL To 1073741823UL
                    Value = BytesCaller / (1024 * 1024)
                    ToGMK = FormatNumber(Value, 2) & " MB"
                Case 1024UL To 1048575UL
                    Value = BytesCaller / (1024)
                    ToGMK = FormatNumber(Value, 2) & " KB"
                Case 0UL To 1023UL
                    Value = BytesCaller
                    ToGMK = FormatNumber(Value, 2) & " bys"
                Case Else
                    ToGMK = ""
            End Select
        Catch
            ToGMK = ""
        End Try
    End Function
#End Region

#Region "函数-Covert10toNum,CovertNumto30,GetNewConstLen4JB,CovertNumto10"

    ' 目的: 计算机二进制文件分割,打乱并改,抬头用
    ' 篡改参照:  jfx.bas
    Const nChars = "181208011410160406270229092419110313252226071530202805211723" '仅1-30以内的数!双数+1!!内置15份
    ''' <summary>
    ''' Filler characters for the digit 0 in Covert10toNum. None of them appears among the
    ''' characters CovertNumto10 maps to 1–9, so any of them decodes back to "0".
    ''' </summary>
    Const rChars = "z9y=Em<]Sro75;wab[+2q0pvT?4%b"
    '篡改参照:  Covert10toNum  CovertNumto30  GetNewConstLen4JB  CovertNumto10
    Public Function Covert10toNum(ByVal S As String) As String
        Covert10toNum = ""
        Dim eddR As String
        Dim r As String
        For Each r In S
            ' A new Random is seeded per character from a Guid hash, so each 0 gets an independent
            ' filler pick.
            Dim randR As New System.Random(webnet.GetRandomSeedbyGuid)
            eddR = Mid(rChars, randR.Next(1, Len(rChars) + 1), 1)

            ' Digit d selects list entry d + 1; for example, "05" becomes one random rChars
            ' character followed by "l". A character that is not a digit cannot be converted and
            ' throws.
            Covert10toNum = Covert10toNum + Choose(r + 1, eddR, "i", "C", "3", "X", "l", "1", "n", "8", "#")


        Next r
    End Function

    ' 加标识前缀型
    Public Function CovertNumto30(ByVal n As Short) As String
        '从(1-30内)的双数得到对应的双自然数
        CovertNumto30 = Mid(nChars, 2 * (n - 1) + 1, 2)
    End Function

    '篡改参照:  Covert10toNum  CovertNumto30  GetNewConstLen4JB  CovertNumto10
    Public Sub GetNewConstLen4JB(ByVal S As String)
        '通过(1-30内的)双数反推约定,然后设定ConstLen
        Dim out, i As Short
        out = 3
        For i = 1 To 30
            ' Pairs are read at positions 2i−1 and 2i, so i = 3 compares characters 5–6. The first
            ' matching pair wins; with no match, out keeps its default of 3, giving 153600.
            If Mid(nChars, 2 * (i - 1) + 1, 2) = S Then
                out = i
                Exit For
            End If
        Next
        ' For example, a pair found at i = 2 gives 2 × 51200 = 102400 bytes.
        ConstfsLen_Fri = out * 1024 * 50
    End Sub

    Public Function GetNewConstLen(ByVal fsLen_ttl As ULong) As Long
        '篡改参照:  Covert10toNum  CovertNumto30  GetNewConstLen4JB  CovertNumto10
        Dim n1 As Short = 3
        Dim r1 As System.Random = New Random(webnet.GetRandomSeedbyGuid)
        ' Files larger than 768000 bytes get n from 16 to 30, and smaller ones from 1 to 15,
        ' because the upper bound of Next is exclusive.
        If fsLen_ttl > 750 * 1024 Then
            n1 = r1.Next(16, 31)
        Else
            n1 = r1.Next(1, 16)
        End If 'fsLen_ttl > 750 * 1024 

        ConstfsLen_Fri = n1 * 1024 * 50
        ' The caller gets n rather than the byte length; CovertNumto30(n) gives the pair from
        ' which GetNewConstLen4JB rebuilds the same length.
        Return n1
    End Function

    ' 目的: 计算机二进制文件分割,打乱并改,抬头用
    ' 篡改参照:  jfx.bas
    '匹配"181208011410160406270229092419110313252226071530202805211723"
    '将rChars的1位字符->A集
    '将A集挑选一位的位置 为该原字符双数+1! 
    '抬头A集的字符串,从第0位开始为前缀,(最后一位不变)
    '内置15个,外置15个,从1开始

    Public Function CovertNumto10(ByVal S As String) As String

        CovertNumto10 = ""
        Dim sta As Integer
        For sta = 0 To S.Length - 1
            Dim r As String = S.Chars(sta)

            ' Reverses the Covert10toNum table; every character outside it, including the random
            ' filler, becomes "0", so the output has the same length as the input.
            Select Case r
                Case "i"
                    CovertNumto10 = CovertNumto10 & "1"
                Case "C"
                    CovertNumto10 = CovertNumto10 & "2"
                Case "3"
                    CovertNumto10 = CovertNumto10 & "3"
                Case "X"
                    CovertNumto10 = CovertNumto10 & "4"
                Case "l"
                    CovertNumto10 = CovertNumto10 & "5"
                Case "1"
                    CovertNumto10 = CovertNumto10 & "6"

                Case "n"
                    CovertNumto10 = CovertNumto10 & "7"
                Case "8"
                    CovertNumto10 = CovertNumto10 & "8"
                Case "#"
                    CovertNumto10 = CovertNumto10 & "9"
                Case Else
                    CovertNumto10 = CovertNumto10 & "0"
            End Select
        Next sta

    End Function
#End Region

End Module
