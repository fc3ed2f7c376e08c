using System;
using System.Diagnostics;
using System.IO;
using Microsoft.Win32;
using Xunit;

// 007: uninstall.exe removing what a setup.exe run recorded in install.txt.
public class UninstallTests
{
    private static readonly string Bin = Path.GetDirectoryName(typeof(UninstallTests).Assembly.Location);
    private readonly string folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "suite-" + Guid.NewGuid().ToString("N"))).FullName;

    private static int Run(string exe, string args)
    {
        using var prc = Process.Start(new ProcessStartInfo(exe, args) { UseShellExecute = false, WorkingDirectory = Path.GetDirectoryName(exe) });
        prc.WaitForExit();
        return prc.ExitCode;
    }

    [Fact]
    public void UninstallRemovesWhatIsListedAndTheFolderOnlyWhenEmpty()
    {
        string key = "Suite" + Guid.NewGuid().ToString("N");
        string target = Directory.CreateDirectory(Path.Combine(folder, "target")).FullName;
        string app = Path.Combine(target, "App");
        foreach (string name in new[] { "setup.exe", "WshStub.dll", "uninstall.exe" })
            File.Copy(Path.Combine(Bin, name), Path.Combine(folder, name));
        File.WriteAllLines(Path.Combine(folder, "setup.ini"), new[] {
            "[system]", "admin=True", "silent=True", "path=" + target + "/", "folder=App", "build=1",
            "[shortcut]", "path=app.exe", "name=" + key, "desktop=TRUE", "[Association]", "ext=." + key, "app=app.exe",
            "[exist]", "file=app.exe", "[uninstall]", "name=" + key, "RegKey=" + key });
        Directory.CreateDirectory(Path.Combine(folder, "data"));
        File.WriteAllText(Path.Combine(folder, "data", "pack.exe"), "#!/bin/sh\nmkdir -p App/lib && echo > App/app.exe && echo > App/lib/x.dll\n" +
            "printf '[install]\\nfolder=lib\\nfiles=app.exe, setting.ini\\nfiles1=install.txt\\n' > App/install.txt\n");
        Process.Start("chmod", "+x \"" + Path.Combine(folder, "data", "pack.exe") + "\"").WaitForExit();
        Assert.Equal(0, Run(Path.Combine(folder, "setup.exe"), ""));
        string txt = Path.Combine(app, "install.txt");
        string[] lines = File.ReadAllLines(txt);
        string desktop = Array.Find(lines, l => l.StartsWith("desktop=")).Substring(8).Replace('\\', '/');
        Assert.True(File.Exists(desktop));
        File.WriteAllText(Path.Combine(app, "mine.txt"), "");

        Assert.Equal(0, Run(Path.Combine(folder, "uninstall.exe"), "/silent \"" + txt + "\""));
        Assert.Equal(new[] { Path.Combine(app, "mine.txt") }, Directory.GetFileSystemEntries(app));
        Assert.False(File.Exists(desktop));
        Assert.Null(Registry.ClassesRoot.OpenSubKey("." + key));
        Assert.Null(Registry.LocalMachine.OpenSubKey(@"SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Uninstall\" + key));

        File.WriteAllLines(txt, new[] { "[install]", Array.Find(lines, l => l.StartsWith("path=")), "files=mine.txt, install.txt" });
        Assert.Equal(0, Run(Path.Combine(folder, "uninstall.exe"), "/silent \"" + txt + "\""));
        Assert.False(Directory.Exists(app));
    }

    [Fact]
    public void MissingOrForeignInstallTxtFails()
    {
        string exe = Path.Combine(Bin, "uninstall.exe");
        Assert.Equal(1, Run(exe, "/silent \"" + Path.Combine(folder, "install.txt") + "\""));
        File.WriteAllLines(Path.Combine(folder, "install.txt"), new[] { "[install]", "path=/elsewhere/" });
        Assert.Equal(2, Run(exe, "\"" + Path.Combine(folder, "install.txt") + "\" /SILENT"));
        Assert.True(File.Exists(Path.Combine(folder, "install.txt")));
    }
}
