' Example.exe FILE SECTION KEY [VALUE]: stores VALUE under KEY, then prints KEY as text and as a number.
Module Program
    Sub Main(args As String())
        Dim ini As New EasyIni.EasyIni(args(0)) With {.INIAppName = args(1)}
        Dim number As Integer
        If args.Length > 3 Then
            Console.WriteLine(If(Integer.TryParse(args(3), number), ini.EasySetVal(args(2), number), ini.EasySetStr(args(2), args(3))))
        End If
        Console.WriteLine(ini.EasyGetStr(args(2)))
        Console.WriteLine(ini.EasyGetVal(args(2)))
    End Sub
End Module
