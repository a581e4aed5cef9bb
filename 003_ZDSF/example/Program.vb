''' <summary>
''' Example caller of the packed EXE's runtime helpers:
'''   ZDSFExample packedFile startOffset length sliceCode outFile   - unpacks one file, prints Jiebao's answer
'''   ZDSFExample machineCode                                       - prints its registration code
''' </summary>
Module Program

    Sub Main(ByVal args() As String)
        If Not SingleInstanceInSameDirectory.EnsureSingleInstanceInSameDirectory() Then
            Console.WriteLine("Err:already running")
            Return
        End If
        If args.Length = 5 Then
            GetNewConstLen4JB(args(3))
            Console.WriteLine(Jiebao(args(0), CLng(args(1)), CLng(args(2)), args(4)))
        ElseIf args.Length = 1 Then
            Console.WriteLine(Encrypt(args(0), , True))
        Else
            Console.WriteLine("usage: ZDSFExample packedFile startOffset length sliceCode outFile | ZDSFExample machineCode")
        End If
    End Sub

End Module
