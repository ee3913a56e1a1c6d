' The Form1 helpers that detection and the previews rest on
Public Class RulesTests

    <Fact>
    Public Sub Helpers_FindArchivedFiles_ReadRows_TypeExtensions_AndFindExistingFolders()
        Dim f As New Form1
        Dim d As String = NewDir()
        MakeFile(Path.Combine(d, "2024", "03-01 Fete", "a.jpg"), Now)
        MakeFile(Path.Combine(d, "2024", "03-02", "b.jpg"), Now)
        Dim Found As String = ""
        ' The pattern 2024\03-01* matches the day's folders whatever their description.
        ' FileExistEx returns in Found the folder holding the name, or "" when none does.
        Dim Dirs() As String = Directory.GetDirectories(d, Path.Combine("2024", "03-01") & "*")
        Assert.True(f.FileExistEx("a.jpg", Dirs, Found))
        Assert.Equal(Path.Combine(d, "2024", "03-01 Fete"), Found)
        Assert.False(f.FileExistEx("b.jpg", Dirs, Found))
        Assert.Equal("", Found)

        ' A copy row gives its source (False) or its target (True); a folder row gives its Tag, an
        ' extension row its Key, and a plain text line "".
        Assert.Equal("/s/a.jpg", f.getFileFromList(False, New exItem("Copier", "/s/a.jpg", "/d/a.jpg")))
        Assert.Equal("/d/a.jpg", f.getFileFromList(True, New exItem("Copier", "/s/a.jpg", "/d/a.jpg")))
        Assert.Equal("<dir>", f.getFileFromList(True, New exItem("-- REPERTOIRE", "2", "<dir>")))
        Assert.Equal(".mov", f.getFileFromList(False, New exItem(".mov", ".mov", "<ext>", "video")))
        Assert.Equal("", f.getFileFromList(True, "Mode           -> Vérifier"))

        ' Before the "-" comes the media type; the unknown .zzq falls back to "application".
        Assert.Equal("video", Trim(ExtractAtom(f.ExtensionInfos(".mov", False, ""), "-")))
        Assert.Equal("application", Trim(ExtractAtom(f.ExtensionInfos(".zzq", False, ""), "-")))

        ' For a path that does not exist, the nearest existing folder above it is returned: d\x\y
        ' gives d.
        Assert.Equal(d, f.getExistDir(Path.Combine(d, "x", "y")))
        f.Dispose()
    End Sub

End Class
