Imports System.IO
Imports Xunit

' 008: installer.exe with setup.exe, uninstall.exe and data\pack.exe beside it.
Public Class InstallerTests
    Private ReadOnly folder As String = NewFolder()
    Private ReadOnly target As String = NewFolder()
    Private ReadOnly app As String = Path.Combine(target, "App")

    Private Function LoadedForm(down As Boolean) As installer.frmMain
        Dim form As New installer.frmMain()
        SetField(form, "strFolder", "App\")
        SetField(form, "strEXE", "app.exe")
        SetField(form, "strBuild", "2024/01/01")
        SetField(form, "blnDown", down)
        Return form
    End Function

    <Fact>
    Public Sub SilentInstallOverAPreviousInstall()
        CopyPrograms(folder, "installer", "setup", "uninstall")
        ' The previous install lists old.dll; the package notes whether it was still there.
        Directory.CreateDirectory(app)
        File.WriteAllText(Path.Combine(app, "old.dll"), "")
        File.WriteAllLines(Path.Combine(app, "install.txt"), {"[install]", "path=" & target & "\App\", "files=old.dll"})
        MakePackage(Path.Combine(folder, "data", "pack.exe"), "ls App > seen.txt; mkdir -p App && echo app > App/app.exe")
        File.WriteAllLines(Path.Combine(folder, "setup.ini"), {"[system]", "admin=TRUE", "folder=App", "path=" & target, "build=20240101",
                                                               "[exist]", "file=app.exe", "[uninstall]", "name=SilentApp", "RegKey=SuiteSilent"})
        Assert.Equal(0, Run(Path.Combine(folder, "installer.exe"), "/SILENT"))
        Assert.True(File.Exists(Path.Combine(app, "app.exe")))
        Assert.Contains("exist=" & target & "\App\app.exe", File.ReadAllLines(Path.Combine(app, "install.txt")))
        Assert.Equal({"install.txt"}, File.ReadAllLines(Path.Combine(target, "seen.txt")))
    End Sub

    <Fact>
    Public Sub CheckCanInstallAndInstalled()
        Dim form As installer.frmMain = LoadedForm(False)
        form.txtPath.Text = target & "/missing"
        Assert.False(CallPrivate(form, "checkCanInstall"))
        form.txtPath.Text = target
        Assert.True(CallPrivate(form, "checkCanInstall"))
        Assert.False(CallPrivate(form, "checkInstalled"))

        Directory.CreateDirectory(app)
        File.WriteAllText(Path.Combine(app, "app.exe"), "")
        File.WriteAllText(Path.Combine(app, "uninstall.exe"), "")
        File.WriteAllLines(Path.Combine(app, "setting.ini"), {"[system]", "build=2025/01/01"})
        Assert.False(CallPrivate(form, "checkCanInstall"))
        Dim down As installer.frmMain = LoadedForm(True)
        down.txtPath.Text = target
        Assert.True(CallPrivate(down, "checkCanInstall"))

        File.WriteAllLines(Path.Combine(app, "install.txt"), {"[install]", "exist=" & Path.Combine(app, "app.exe"), "path=" & target & "\App\"})
        Assert.True(CallPrivate(form, "checkInstalled"))
        File.WriteAllLines(Path.Combine(app, "install.txt"), {"[install]", "exist=" & Path.Combine(app, "app.exe"), "path=/elsewhere/"})
        Assert.False(CallPrivate(form, "checkInstalled"))
    End Sub

    <Fact>
    Public Sub SilentInstallKeepsANewerBuild()
        Dim form As installer.frmMain = LoadedForm(True)
        SetField(form, "blnSilent", True)
        Directory.CreateDirectory(app)
        File.WriteAllText(Path.Combine(app, "app.exe"), "")
        File.WriteAllLines(Path.Combine(app, "setting.ini"), {"[system]", "build=2025/01/01"})
        form.txtPath.Text = target
        Assert.False(CallPrivate(form, "startInstall"))
    End Sub

    <Fact>
    Public Sub DeleteFilesByListKeepsWhatIsNotListed()
        Directory.CreateDirectory(Path.Combine(app, "sub"))
        File.WriteAllText(Path.Combine(app, "a.dll"), "")
        File.WriteAllText(Path.Combine(app, "sub", "b.dll"), "")
        File.WriteAllText(Path.Combine(app, "keep.txt"), "")
        File.WriteAllLines(Path.Combine(app, "install.txt"), {"[install]", "folder=sub", "files=a.dll, install.txt"})
        Assert.True(CallPrivate(LoadedForm(True), "deleteFilesByList", app))
        Assert.False(Directory.Exists(Path.Combine(app, "sub")))
        Assert.False(File.Exists(Path.Combine(app, "a.dll")))
        Assert.True(File.Exists(Path.Combine(app, "keep.txt")))
        File.Delete(Path.Combine(app, "keep.txt"))
        Assert.False(CallPrivate(LoadedForm(True), "deleteFilesByList", app))
    End Sub
End Class
