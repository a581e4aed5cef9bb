''' <summary>003's runtime helpers, called as the packed EXE calls them.</summary>
Public Class ZdsfTests

    ''' <summary>Packs source as the packer does: each slice reversed, the last shorter one too.</summary>
    Private Shared Function Pack(ByVal source() As Byte, ByVal slice As Integer, ByVal offset As Integer) As String
        ' The packed file is offset zero bytes, then each slice of the source with its bytes
        ' reversed; a shorter last slice is reversed on its own.
        Dim packed As New List(Of Byte)(New Byte(offset - 1) {})
        For start As Integer = 0 To source.Length - 1 Step slice
            Dim part() As Byte = source.Skip(start).Take(slice).ToArray()
            Array.Reverse(part)
            packed.AddRange(part)
        Next
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllBytes(file, packed.ToArray())
        Return file
    End Function

    ''' <summary>
    ''' Slice code 1 sets a 51200-byte slice; Jiebao reads length bytes from offset 100, undoes each
    ''' reversal and returns "OK".
    ''' </summary>
    Private Shared Sub AssertUnpacks(ByVal length As Integer)
        Dim source(length - 1) As Byte
        ' Seeding Random with the length makes each case's data repeatable.
        Call New Random(length).NextBytes(source)
        ZDSF.MSub.GetNewConstLen4JB(ZDSF.MSub.CovertNumto30(1))
        Dim packed As String = Pack(source, CInt(ZDSF.MSub.ConstfsLen_Fri), 100)
        Dim outFile As String = packed & ".out"
        Assert.Equal("OK", ZDSF.MSub.Jiebao(packed, 100, length, outFile))
        Assert.Equal(source, IO.File.ReadAllBytes(outFile))
    End Sub

    <Fact>
    Public Sub Z1_UnpacksSlicesAndShorterTail()
        ' Two full slices plus a 777-byte tail: 103177 bytes.
        AssertUnpacks(51200 * 2 + 777)
    End Sub

    <Fact>
    Public Sub Z1_FileShorterThanOneSlice()
        ' At 1000 bytes, the whole file is one short slice.
        AssertUnpacks(1000)
    End Sub

    <Fact>
    Public Sub Z1_LengthAnExactMultipleOfTheSlice()
        ' 102400 bytes: two full slices and no tail.
        AssertUnpacks(51200 * 2)
    End Sub

    <Fact>
    Public Sub Z1_MissingFileComesBackAsErr()
        ' A missing packed file comes back as a string starting "Err:", not an exception.
        Assert.StartsWith("Err:", ZDSF.MSub.Jiebao("/nonexistent/packed.exe", 0, 10, Path.GetTempFileName()))
    End Sub

    <Fact>
    Public Sub Z1_UnknownSliceCodeFallsBackToThree()
        ' An unknown code gives 3 × 51200; 768001 bytes, one over 750 × 1024, maps to a code in
        ' 16–30.
        ZDSF.MSub.GetNewConstLen4JB("zz")
        Assert.Equal(3 * 51200L, ZDSF.MSub.ConstfsLen_Fri)
        Assert.InRange(ZDSF.MSub.GetNewConstLen(768001), 16, 30)
    End Sub

    <Fact>
    Public Sub Z2_RegistrationCodeEqualsThePackersMode2()
        For Each code As String In {"4250069447", "12345678x"}
            ' ZDSF's Encrypt with its third argument True matches fzjDbao's mode 2 for a digit
            ' ending and for a letter ending.
            Assert.Equal(fzjDbao.M_Sub.Encrypt(code, 2), ZDSF.MSub.Encrypt(code, , True))
        Next
        Assert.Equal("机器码", ZDSF.MSub.Decrypt(ZDSF.MSub.Encrypt("机器码")))
        Assert.Equal(fzjDbao.M_Sub.Encrypt("机器码"), ZDSF.MSub.Encrypt("机器码"))
    End Sub

    <Fact>
    Public Sub Z2_DigitConversionAndNumbersFromText()
        Assert.Equal("9081726354", ZDSF.MSub.CovertNumto10(ZDSF.MSub.Covert10toNum("9081726354")))
        ' True keeps only the first run of digits and False keeps every run; each run is followed
        ' by a space, and text without digits gives "".
        Assert.Equal("2013 ", ZDSF.MSub.GetNumFromString("P2013-04-15", True))
        Assert.Equal("2013 04 15 ", ZDSF.MSub.GetNumFromString("P2013-04-15", False))
        Assert.Equal("", ZDSF.MSub.GetNumFromString("none", False))
    End Sub

    <Fact>
    Public Sub Z3_SecondInstanceInTheSameDirectoryIsRefused()
        Dim first As Boolean
        ' The first call runs on another thread, which has ended before the second call.
        Dim t As New Threading.Thread(Sub() first = ZDSF.SingleInstanceInSameDirectory.EnsureSingleInstanceInSameDirectory())
        t.Start()
        t.Join()
        Assert.True(first)
        ' The first instance's mutex lives on after its thread ends and a garbage collection runs.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()
        ' A second call from the same directory returns False.
        Assert.False(ZDSF.SingleInstanceInSameDirectory.EnsureSingleInstanceInSameDirectory())
    End Sub

    <Fact>
    Public Sub Z4_RegistryHelpersAndTreeDelete()
        ZDSF.M_ZCB.addSubKey("k", "v")
        Assert.Equal("v", ZDSF.M_ZCB.getSubKey("k"))
        ZDSF.M_ZCB.DelSubKey("k")
        Assert.Null(ZDSF.M_ZCB.getSubKey("k"))
        ZDSF.M_ZCB.addSubKey("k", "v")
        ' DelTreeKey removes the whole SOFTWARE\ExcelFZJ_New key, not just the value.
        ZDSF.M_ZCB.DelTreeKey()
        Assert.Null(Registry.CurrentUser.OpenSubKey("SOFTWARE\ExcelFZJ_New"))
    End Sub

End Class
