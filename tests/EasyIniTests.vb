''' <summary>
''' Tests EasyIni by writing and reading values in a t.ini file inside a random temp folder, which
''' Dispose deletes along with its contents. Each Ini call makes a new EasyIni on the same file, so
''' each read checks what was stored in the file, not state kept by one instance.
''' </summary>
Public Class EasyIniTests
    Implements IDisposable
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Private Function Ini(section As String, Optional folderName As String = "") As EasyIni.EasyIni
        Directory.CreateDirectory(Folder)
        ' Path.Combine skips an empty folderName, giving Folder\t.ini; "missing" gives
        ' Folder\missing\t.ini, whose folder is never created.
        Return New EasyIni.EasyIni(Path.Combine(Folder, folderName, "t.ini")) With {.INIAppName = section}
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Folder, True)
    End Sub

    <Fact>
    Public Sub TextValueIsWrittenReplacedAndKeptPerSection()
        Assert.True(Ini("A").EasySetStr("Name", "Ada"))
        Ini("B").EasySetStr("Name", "Bob")
        Ini("A").EasySetStr("Name", "Ann")
        Assert.Equal("Ann", Ini("A").EasyGetStr("Name"))
        Assert.Equal("Bob", Ini("B").EasyGetStr("Name"))
    End Sub

    <Fact>
    Public Sub WholeNumberIsWrittenAndReadBack()
        Assert.True(Ini("A").EasySetVal("Count", 5))
        Assert.Equal(5, Ini("A").EasyGetVal("Count"))
    End Sub

    <Fact>
    Public Sub MissingKeyReadsErrorValues()
        ' Writing another key first makes the file and section exist, so only the key is absent.
        Ini("A").EasySetStr("Name", "Ada")
        Assert.Equal("#ERROR#", Ini("A").EasyGetStr("Other"))
        Assert.Equal(-999, Ini("A").EasyGetVal("Other"))
    End Sub

    <Fact>
    Public Sub WriteIntoMissingFolderFails()
        Assert.False(Ini("A", "missing").EasySetStr("Name", "Ada"))
    End Sub

    <Fact>
    Public Sub LongValueIsCutTo254Characters()
        Ini("A").EasySetStr("Long", New String("x"c, 300))
        Assert.Equal(New String("x"c, 254), Ini("A").EasyGetStr("Long"))
    End Sub
End Class
