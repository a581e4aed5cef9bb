' Provides the helpers that a registration and packaging scheme relies on: reading the serial
' number of the C: volume, DES encryption and decryption of strings, turning digit strings into
' letters and back, and pulling byte-reversed slices out of a packed file. The slice size lives in
' the shared field ConstfsLen_Fri. GetNewConstLen or GetNewConstLen4JB must set it before Jiebao
' runs, and both set it to n × 51200 bytes, with n from 1 to 30. CovertNumto30 turns n into a
' two-character code taken from nChars, and GetNewConstLen4JB maps such a code back to n. Encrypt
' and Decrypt share the module-level key and IV.
Imports System.Runtime.InteropServices
Imports System
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports System.Reflection
Imports System.Net.NetworkInformation
Imports Microsoft.Win32
Imports System.Text.RegularExpressions
Module MSub
    '声明一个字节数组以保存加密密钥。 
    Private Const EncryptionKey As String = "PLACEHOLDER_KEY"
    ''' <summary>
    ''' Every Encrypt or Decrypt call overwrites this with the first 8 characters of its key string,
    ''' so it holds whichever key was used last.
    ''' </summary>
    Private key() As Byte = {}
    '定义一个初始化向量。 
    Private IV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}

    Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" _
     (ByVal hWnd As Integer, ByVal lpOperation As String, _
      ByVal lpFile As String, ByVal lpParameters As String, _
      ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer

    Private Declare Function GetVolumeInformation Lib "kernel32" Alias "GetVolumeInformationA" _
        (ByVal lpRootPathName As String, ByVal lpVolumeNameBuffer As String, ByVal nVolumeNameSize As Integer, ByRef lpVolumeSerialNumber As Long, ByVal lpMaximumComponentLength As Integer, ByVal lpFileSystemFlags As Integer, ByVal lpFileSystemNameBuffer As String, ByVal nFileSystemNameSize As Integer) As Integer
    ''' <summary>
    ''' Passes the C: root to GetVolumeInformation and returns the volume serial it fills in, as
    ''' decimal text cut to at most 12 characters; if the call fails, HDBo stays 0 and the result is
    ''' "0".
    ''' </summary>
    Function GetHarddiskSn()
        'disk id 
        Dim HDBo As Long, VMCL As Integer, FSF As Integer
        ' These 255-NUL buffers receive the volume label and the file-system name, and neither is
        ' read afterwards.
        Dim dbV As String = New String(Chr(0), 255)
        Dim FSNb As String = New String(Chr(0), 255)
        Dim DN As String = "C:\"
        GetVolumeInformation(DN, dbV, 256, HDBo, VMCL, FSF, FSNb, 256)
        Return Left(HDBo, 12)
    End Function
    ''' <summary>
    ''' Slice size in bytes for Jiebao, set only by the two GetNewConstLen routines; for example, n
    ''' = 3 gives 153600.
    ''' </summary>
    Friend ConstfsLen_Fri As Long '每份多少字节

    ''' <summary>
    ''' Read as 30 consecutive two-character codes, so code number n sits at character positions
    ''' 2n-1 and 2n.
    ''' </summary>
    Const nChars As String = "181208011410160406270229092419110313252226071530202805211723" '数组，2个一个，一共30组
    ''' <summary>
    ''' Pool from which Covert10toNum picks a random filler character for each 0 digit.
    ''' </summary>
    Const rChars As String = "z9y=Em<]Sro75;wab[+2q0pvT?4%b"
    Friend DateCanUse_Fri As Date '注册时得到的，过期时间
    Friend YourOwnerJQM_Fri As String
    Friend YourJQM_Fri As String
    Friend ExcelApp_Fri As Object
    Friend ExceltempPath_Fri As String
    Friend ExcelMainFile_Fri As String
    Friend ExcelFZJVer_Fri As String
    Friend GivenWords_Fri As String '软件运行时由用户自己说明权限时说的那些话
    Friend ZCYet_Fri As Boolean '是否已注册过了
    Friend WorkExeFileNow_Fri As String '正在使用的文件(绝对路径)

    ''' <summary>
    ''' Maps each digit to a fixed character for 1–9 and to a random rChars character for 0. For
    ''' example, "10" becomes "i" plus one random character. No rChars character appears in
    ''' CovertNumto10's table, so that function still reads the filler back as 0.
    ''' </summary>
    Public Function Covert10toNum(ByVal S As String) As String
        '这是写序列号的时候用的，每次生成都不一样
        Dim K As String = ""
        Dim S1 As String
        Dim ii As Random
        Dim SS As String
        For Each S1 In S
            ii = New Random(webnet.GetRandomSeedbyGuid())
            SS = Mid(rChars, ii.Next(1, Len(rChars) + 1), 1)
            ' Choose is 1-based, so digit d picks argument d+1; a non-digit character makes CDbl
            ' throw.
            K = K + Choose(CDbl(S1) + 1, SS, "i", "C", "3", "X", "l", "1", "n", "8", "#")
        Next
        Return K
    End Function
    ''' <summary>
    ''' Copies fstLen bytes starting at BeginPos into outFile, reversing the byte order inside each
    ''' ConstfsLen_Fri-sized slice, and returns "OK" or "Err:" plus the exception message. For
    ''' example, with a slice size of 153600 and fstLen 400000, it writes two full slices and then a
    ''' remainder of 92800 bytes read from BeginPos+307200.
    ''' </summary>
    Public Function Jiebao(ByVal TobeJiefle As String, ByVal BeginPos As Long, ByVal fstLen As Long, ByVal outFile As String) As String
        Dim BR As FileStream = Nothing
        Try
            '起点，取多长，解到哪
            If File.Exists(outFile) Then File.Delete(outFile) '若存在，先删除，再进行存储
            BR = New FileStream(TobeJiefle, FileMode.Open _
                                ,FileAccess.Read, FileShare.Read)
            ' If ConstfsLen_Fri is still 0, Mod throws, and the Catch turns that into an "Err:"
            ' result.
            Dim fstLen_Left As Long = fstLen Mod ConstfsLen_Fri
            Dim i As Integer = 0
            Dim bytes() As Byte
            ' A length exactly equal to the slice size takes the Else branch and is written as a
            ' single remainder piece.
            If fstLen > ConstfsLen_Fri Then
                For i = 0 To Int(fstLen / ConstfsLen_Fri) - 1
                    BR.Seek(BeginPos + i * ConstfsLen_Fri, SeekOrigin.Begin) '偏移
                    ReDim bytes(ConstfsLen_Fri - 1) '复位
                    '实现全部字节
                    BR.Read(bytes, 0, bytes.Length) '放到缓冲区
                    ' Reversal happens per slice, so the slice size must match the one used when
                    ' the data was packed.
                    Array.Reverse(bytes) '还原
                    BR.Flush() '清空
                    My.Computer.FileSystem.WriteAllBytes(outFile, bytes, True) '写入
                    Debug.Print("正在解包【" & outFile & "】" & (1 + i).ToString & "，从" & (BeginPos + i * ConstfsLen_Fri).ToString & "起取长度：" & bytes.Length)
                Next
                ' After the loop, i equals the number of full slices, so this seeks to the first
                ' byte past them.
                BR.Seek(BeginPos + i * ConstfsLen_Fri, SeekOrigin.Begin) '偏移
            Else
                fstLen_Left = fstLen
                BR.Seek(BeginPos, SeekOrigin.Begin) '偏移
            End If
            If fstLen_Left > 0 Then '随余的也取
                Dim bytes_left(fstLen_Left - 1) As Byte
                '实现全部字节
                BR.Read(bytes_left, 0, bytes_left.Length) '放到缓冲区
                Array.Reverse(bytes_left) '还原
                BR.Flush() '清空
                My.Computer.FileSystem.WriteAllBytes(outFile, bytes_left, True) '写入
                Debug.Print("正在解包【" & outFile & "】末尾部分" & (1 + i).ToString & "，从" & (BeginPos + i * ConstfsLen_Fri).ToString & "起取长度：" & bytes_left.Length)
            End If
            Jiebao = "OK"
        Catch ex As Exception
            Jiebao = "Err:" & ex.Message
        Finally
            If BR IsNot Nothing Then BR.Close()
        End Try
    End Function
    ''' <summary>
    ''' Encrypts UTF-8 text with DES, keyed by the first 8 characters of keyStr (EncryptionKey when
    ''' keyStr is empty), and returns Base64. DES needs an 8-byte key, so a shorter key throws and
    ''' the method returns "".
    ''' </summary>
    Public Function Encrypt(ByVal stringToEncrypt As String, Optional ByVal keyStr As String = "", Optional ByVal ForZC As Boolean = False) As String
        '加密,要求长度8位
        Try
            If Len(keyStr) = 0 Then keyStr = EncryptionKey
            key = System.Text.Encoding.UTF8.GetBytes(Left(keyStr, 8))
            Dim des As New DESCryptoServiceProvider()
            Dim inputByteArray() As Byte
            inputByteArray = Encoding.UTF8.GetBytes(stringToEncrypt)
            Dim mStream As New MemoryStream()
            Dim cStream As New CryptoStream(mStream, des.CreateEncryptor(key, IV), CryptoStreamMode.Write)
            cStream.Write(inputByteArray, 0, inputByteArray.Length)
            cStream.FlushFinalBlock()
            Encrypt = Convert.ToBase64String(mStream.ToArray())
            ' For registration strings, appends a marker taken from the last plain-text character;
            ' a trailing digit 1–9 becomes the Choose entry at that position, so "2" appends "P".
            If ForZC Then
                Dim ii As String = Right(stringToEncrypt, 1)
                If IsNumeric(ii) Then ii = Choose(CInt(ii), "3", "P", "@", "8", "e", "2", "0", "i", "q", "^")
                Encrypt = Mid(3, 2) & Encrypt & ii
                ' Base64 never contains "|", so this replacement can only touch the appended
                ' marker.
                Encrypt = Encrypt.Replace("|", "@") '好像｜不能用
            End If
        Catch
            Return ""
        End Try
    End Function
    '解密
    Public Function Decrypt(ByVal stringToDecrypt As String, Optional ByVal keyStr As String = "") As String
        ' Decodes Base64 and decrypts it with the same key derivation and IV as Encrypt, but
        ' ignores the ForZC marker; bad Base64, a wrong key or bad padding all end in "".
        Try
            If Len(keyStr) = 0 Then keyStr = EncryptionKey
            Dim inputByteArray(stringToDecrypt.Length) As Byte
            key = System.Text.Encoding.UTF8.GetBytes(Left(keyStr, 8))
            Dim des As New DESCryptoServiceProvider()
            inputByteArray = Convert.FromBase64String(stringToDecrypt)
            Dim ms As New MemoryStream()
            Dim cs As New CryptoStream(ms, des.CreateDecryptor(key, IV), CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            cs.FlushFinalBlock()
            Decrypt = Encoding.UTF8.GetString(ms.ToArray())
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Collects each run of digits, each followed by a space, or only the first run when getFist is
    ''' True. For example, "a12b3" gives "12 3 " or "12 ", and text without digits gives "".
    ''' </summary>
    Public Function GetNumFromString(ByVal S As String, ByVal getFist As Boolean) As String
        Dim ii As Integer = 0
        GetNumFromString = ""
        Dim mc As MatchCollection
        mc = Regex.Matches(S, "\d+")
        If mc.Count > 0 Then
            Dim mh As Match
            For Each mh In mc
                ii += 1
                GetNumFromString = GetNumFromString & mh.Value & " "
                If getFist = True AndAlso ii = 1 Then
                    Exit For
                End If
            Next mh
        End If
    End Function
    ''' <summary>
    ''' Valid for n from 1 to 30, the same range that GetNewConstLen returns.
    ''' </summary>
    Public Function CovertNumto30(ByVal n As Short) As String
        CovertNumto30 = Mid(nChars, 2 * (n - 1) + 1, 2)
    End Function
    ''' <summary>
    ''' Finds the position of code S in nChars and sets ConstfsLen_Fri to that position × 51200; a
    ''' code not found leaves n at 3, which gives 153600.
    ''' </summary>
    Public Sub GetNewConstLen4JB(ByVal S As String)
        '对于已加密的，要解析出来，取得按多大拆分
        Dim n As Short = 3
        For ii As Short = 1 To 30
            If Mid(nChars, 2 * (ii - 1) + 1, 2) = S Then
                n = ii
                Exit For
            End If
        Next

        ConstfsLen_Fri = n * 1024 * 50
    End Sub
    ''' <summary>
    ''' Chooses n at random, 16–30 for data over 768000 bytes (fifteen 50 KB slices) and 1–15
    ''' otherwise, since Next excludes its upper bound. It stores n × 51200 and returns n so that
    ''' CovertNumto30 can encode it.
    ''' </summary>
    Public Function GetNewConstLen(ByVal fsLen_ttl As ULong) As Long
        '取得文件拆开后的分片大小
        Dim n As Short = 3
        Dim ii As New Random(webnet.GetRandomSeedbyGuid)
        If fsLen_ttl > 768000 Then
            n = ii.Next(16, 31) '50K一份，取在16-30的
        Else
            n = ii.Next(1, 16)
        End If
        ' For example, n = 20 gives 1024000 bytes per slice.
        ConstfsLen_Fri = n * 1024 * 50
        Return n
    End Function
    ''' <summary>
    ''' Reverses the fixed part of Covert10toNum's table; any other character, including the random
    ''' filler, becomes "0".
    ''' </summary>
    Public Function CovertNumto10(ByVal S As String) As String
        Dim K As String = ""
        Dim S1 As String

        For Each S1 In S
            Select Case S1
                Case "i"
                    K = K & "1"
                Case "C"
                    K = K & "2"
                Case "3"
                    K = K & "3"
                Case "X"
                    K = K & "4"
                Case "l"
                    K = K & "5"
                Case "1"
                    K = K & "6"
                Case "n"
                    K = K & "7"
                Case "8"
                    K = K & "8"
                Case "#"
                    K = K & "9"
                Case Else
                    K = K & "0"
            End Select
        Next
        Return K
    End Function
End Module
