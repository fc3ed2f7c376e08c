Imports System.IO
Imports Microsoft.Win32
Imports Xunit

' 004: setup.exe run on a made folder with setup.ini and data\pack.exe beside it.
Public Class SetupTests
    Private ReadOnly folder As String = NewFolder()
    Private ReadOnly target As String = NewFolder()
    Private ReadOnly key As String = "Suite" & Guid.NewGuid().ToString("N")

    Public Sub New()
        CopyPrograms(folder, "setup")
        File.WriteAllLines(Path.Combine(folder, "setup.ini"), {
            "[system]", "admin=True", "silent=True", "path=" & target & "/", "folder=App", "build=20240101",
            "[shortcut]", "path=app.exe", "name=" & key, "switch=/x", "desktop=TRUE",
            "[Association]", "ext=." & key, "app=app.exe",
            "[exist]", "file=app.exe", "[uninstall]", "name=" & key, "RegKey=" & key})
        MakePackage(Path.Combine(folder, "data", "pack.exe"), "mkdir -p App && echo app > App/app.exe")
    End Sub

    <Fact>
    Public Sub SetupRunRecordsTheInstall()
        Assert.Equal(0, Run(Path.Combine(folder, "setup.exe")))
        Dim txt As String = Path.Combine(target, "App", "install.txt")
        Dim lines As String() = File.ReadAllLines(txt)
        Assert.Contains("path=" & target & "/App\", lines)
        Assert.Contains("type=app.0", lines)
        Assert.Contains("key=" & key, lines)
        Dim desktop As String = lines.First(Function(l) l.StartsWith("desktop=")).Substring(8)
        Assert.Contains("Arguments=/x", File.ReadAllLines(desktop.Replace("\", "/")))
        Assert.Contains("Build=20240101", File.ReadAllLines(Path.Combine(target, "App", "setting.ini")))
        Using entry As RegistryKey = UninstallEntry(key)
            Assert.Equal(key, entry.GetValue("DisplayName"))
            Assert.Equal("""" & target & "/App\uninstall.exe"" /Remove", entry.GetValue("UninstallString"))
        End Using
        Assert.Equal("app.0", Registry.ClassesRoot.OpenSubKey("." & key).GetValue(""))
    End Sub

    <Fact>
    Public Sub SetupExitCodes()
        File.Delete(Path.Combine(folder, "data", "pack.exe"))
        Assert.Equal(3, Run(Path.Combine(folder, "setup.exe")))
        File.WriteAllText(Path.Combine(folder, "setup.ini"), File.ReadAllText(Path.Combine(folder, "setup.ini")).Replace("admin=True", "admin=False"))
        Assert.Equal(1, Run(Path.Combine(folder, "setup.exe")))
        ' No silent key: code 1 from setup itself, where a crash would end with code 1 too under Mono.
        File.WriteAllText(Path.Combine(folder, "setup.ini"), File.ReadAllText(Path.Combine(folder, "setup.ini")).Replace("admin=False", "admin=True").Replace("silent=True", ""))
        Using prc As Process = Process.Start(New ProcessStartInfo(Path.Combine(folder, "setup.exe")) With {.UseShellExecute = False, .RedirectStandardError = True})
            Assert.DoesNotContain("Exception", prc.StandardError.ReadToEnd())
            prc.WaitForExit()
            Assert.Equal(1, prc.ExitCode)
        End Using
    End Sub

    <Fact>
    Public Sub MakeShortCutOnlyForAnExistingProgram()
        Dim exe As String = Path.Combine(folder, "setup.exe")
        Dim link As String = setup.basShortCut.strMakeShortCut(exe, "/a", key, exe, 0, "desktop")
        Assert.EndsWith("\" & key & ".lnk", link)
        Assert.Contains("TargetPath=" & exe, File.ReadAllLines(link.Replace("\", "/")))
        Assert.Equal("", setup.basShortCut.strMakeShortCut(exe & ".missing", "", key, exe, 0, "desktop"))
    End Sub
End Class
