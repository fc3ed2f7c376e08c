Imports System.IO
Imports Xunit
Imports SCPforAC2X.basStandard

' 011: the INI, file and folder helpers, through the kernel32 replacement as the programs call them.
Public Class BasStandardTests
    Private ReadOnly folder As String = NewFolder()

    <Fact>
    Public Sub IniReadWriteDeleteAndList()
        Dim ini As String = folder & "\test.ini"
        Assert.Equal("none", strGetIniParameter(ini, "system", "key", "none"))
        Assert.True(blnWriteIniParameter(ini, "system", "key", "value"))
        Assert.True(blnWriteIniParameter(ini, "system", "other", "2"))
        Assert.True(blnWriteIniParameter(ini, "mode", "0", "\a.txt"))
        Assert.Equal("value", strGetIniParameter(ini, "SYSTEM", "Key", "none"))
        Assert.Equal({"system", "mode"}, getSectionListIniParameter(ini))
        Assert.Equal({"key", "other"}, getSectionItemListIniParameter(ini, "system"))

        blnWriteIniParameter(ini, "system", "key", Nothing)
        blnWriteIniParameter(ini, "mode", Nothing, Nothing)
        Assert.Equal("none", strGetIniParameter(ini, "system", "key", "none"))
        Assert.Equal("2", strGetIniParameter(ini, "system", "other", ""))
        Assert.Equal({"system"}, getSectionListIniParameter(ini))
        Assert.Empty(getSectionItemListIniParameter(ini, "mode"))
    End Sub

    <Fact>
    Public Sub CopyNewFileOnlyReplacesOlder()
        Dim strFrom As String = Path.Combine(folder, "from.txt")
        Dim strTo As String = Path.Combine(folder, "to.txt")
        Assert.False(copyNewFile(strFrom, strTo))
        File.WriteAllText(strFrom, "new")
        File.WriteAllText(strTo, "old")
        File.SetLastWriteTime(strTo, Now.AddDays(-1))
        Assert.True(copyNewFile(strFrom, strTo))
        Assert.Equal("new", File.ReadAllText(strTo))
        File.WriteAllText(strFrom, "older")
        File.SetLastWriteTime(strFrom, Now.AddDays(-2))
        Assert.False(copyNewFile(strFrom, strTo))
        Assert.Equal("new", File.ReadAllText(strTo))
    End Sub

    <Fact>
    Public Sub CopyDirectoryCopiesSubfolders()
        Directory.CreateDirectory(Path.Combine(folder, "src", "sub"))
        File.WriteAllText(Path.Combine(folder, "src", "a.txt"), "a")
        File.WriteAllText(Path.Combine(folder, "src", "sub", "b.txt"), "b")
        CopyDirectory(Path.Combine(folder, "src"), Path.Combine(folder, "dst"))
        Assert.Equal("a", File.ReadAllText(Path.Combine(folder, "dst", "a.txt")))
        Assert.Equal("b", File.ReadAllText(Path.Combine(folder, "dst", "sub", "b.txt")))
    End Sub

    <Fact>
    Public Sub DownFolderAcLevelClearsReadOnly()
        Dim strPath As String = Path.Combine(folder, "locked")
        Directory.CreateDirectory(strPath)
        File.SetAttributes(strPath, FileAttributes.Directory Or FileAttributes.ReadOnly)
        downFolderAcLevel(strPath)
        Assert.Equal(0, File.GetAttributes(strPath) And FileAttributes.ReadOnly)
        Assert.True(downFolderAcLevel(Path.Combine(folder, "missing")))
    End Sub
End Class
