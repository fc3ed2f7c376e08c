Imports System.IO
Imports Microsoft.Win32
Imports Xunit

' 005: SCPforAC2Xsetup.exe on a made CAD folder with data\SCP.ini and made packages.
Public Class AddOnSetupTests
    Private ReadOnly folder As String = NewFolder()
    Private ReadOnly cad As String = NewFolder()
    Private ReadOnly version As String = New Random().Next(1000, 99999).ToString()

    Public Sub New()
        CopyPrograms(folder, "SCPforAC2Xsetup")
        Dim data As String = Path.Combine(folder, "data")
        Directory.CreateDirectory(data)
        File.WriteAllLines(Path.Combine(data, "SCP.ini"), {
            "[system]", "ARCHICAD=" & version, "build=2024/01/01", "version=1.0.0", "mode=Basic",
            "renvirix=false", "debug=false", "NPT=false", "[Basic]", "0=\Add-Ons\SCP\SCP.apx", "1=\Add-Ons\basic.txt"})
        MakePackage(Path.Combine(data, "SCP_L.~xe"), "true")
        MakePackage(Path.Combine(data, "SCP_S.~xe"), "mkdir -p Add-Ons/GDL SCP_Library_" & version & " && echo > Add-Ons/GDL/SCPlicense" & version & ".gdx")
        MakePackage(Path.Combine(data, "SCP_A.~xe"), "mkdir -p SCP && echo > SCP/SCP.apx && echo > basic.txt")
        MakePackage(Path.Combine(data, "SCP_G.~xe"), "true")
        ' The launcher step changes to the local application data folder; C:\ is reached as a
        ' folder relative to the CAD folder, or to Add-Ons when renvirix skips the G package.
        Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData))
        Directory.CreateDirectory(Path.Combine(cad, "Add-Ons", "C:"))
        Directory.CreateDirectory(Path.Combine(cad, "C:"))
    End Sub

    <Fact>
    Public Sub InstallThenUninstall()
        Dim exe As String = Path.Combine(folder, "SCPforAC2Xsetup.exe")
        Assert.Equal(0, Run(exe, """" & cad & """ True"))
        Dim ini As String() = File.ReadAllLines(Path.Combine(cad, "Add-Ons", "SCP", "SCP.ini"))
        Assert.Contains("[Basic]", ini)
        Assert.Contains("1=\Add-Ons\basic.txt", ini)
        Using entry As RegistryKey = UninstallEntry("SCPforAC" & version)
            Assert.Equal("1.0.0", entry.GetValue("DisplayVersion"))
        End Using

        Assert.Equal(0, Run(exe, """" & cad & """ False"))
        Assert.False(File.Exists(Path.Combine(cad, "Add-Ons", "basic.txt")))
        Assert.False(File.Exists(Path.Combine(cad, "Add-Ons", "GDL", "SCPlicense" & version & ".gdx")))
        Assert.False(Directory.Exists(Path.Combine(cad, "Add-Ons", "SCP")))
        Assert.False(Directory.Exists(Path.Combine(cad, "SCP_Library_" & version)))
        Assert.Null(UninstallEntry("SCPforAC" & version))
    End Sub

    <Fact>
    Public Sub RenvirixInstallSkipsG()
        Dim data As String = Path.Combine(folder, "data")
        SCPforAC2X.basStandard.blnWriteIniParameter(Path.Combine(data, "SCP.ini"), "system", "renvirix", "true")
        MakePackage(Path.Combine(data, "SCP_G.~xe"), "echo > g.txt")
        Try
            Assert.Equal(0, Run(Path.Combine(folder, "SCPforAC2Xsetup.exe"), """" & cad & """ True"))
            Assert.True(File.Exists(Path.Combine(cad, "Add-Ons", "SCP", "SCP.apx")))
            Assert.True(File.Exists(Path.Combine(cad, "Add-Ons", "basic.txt")))
            Assert.Contains("Renvirix=True", File.ReadAllLines(Path.Combine(cad, "Add-Ons", "SCP", "SCP.ini")))
            Using entry As RegistryKey = UninstallEntry("SCPforAC" & version)
                Assert.NotNull(entry)
            End Using
            Assert.False(File.Exists(Path.Combine(cad, "g.txt")))
        Finally
            Registry.LocalMachine.DeleteSubKeyTree(UninstallKey & "SCPforAC" & version, False)
        End Try
    End Sub

    ' The Windows Installer stand-in goes where the setup computes it under Mono and is removed
    ' again; the setup runs with its own local application data folder, where the stand-in puts
    ' the NPT admin tool.
    <Fact>
    Public Sub NptInstallRunsTheWindowsInstaller()
        Dim ini As String = Path.Combine(folder, "data", "SCP.ini")
        SCPforAC2X.basStandard.blnWriteIniParameter(ini, "system", "NPT", "true")
        SCPforAC2X.basStandard.blnWriteIniParameter(ini, "system", "NTP", "2021/01/01")
        File.WriteAllText(Path.Combine(folder, "data", "NptClient.~si"), "msi")
        Dim local As String = NewFolder()
        Dim saved As String = Environment.GetEnvironmentVariable("XDG_DATA_HOME")
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", local)
        Directory.CreateDirectory("/SysWOW64")
        File.Copy(Path.Combine(BinPath, "..", "stubs", "msiexec"), "/SysWOW64/msiexec.exe", True)
        Try
            Dim exe As String = Path.Combine(folder, "SCPforAC2Xsetup.exe")
            Dim install As String = "/i " & folder & "\data\NptClient.msi /qn"
            Assert.Equal(0, Run(exe, """" & cad & """ True"))
            Assert.Equal({install}, File.ReadAllLines("/SysWOW64/msiexec.log"))
            ' An admin tool older than the INI's NTP date is removed before the client is installed.
            File.SetLastWriteTime(Path.Combine(local, "C:", "Program Files (x86)", "SCPLicense", "NPTUserLicenseAdminister_GB.exe"), New Date(2020, 1, 1))
            Assert.Equal(0, Run(exe, """" & cad & """ True"))
            Assert.Equal({install, "/x {E7ED5D1F-D311-425F-B745-DE657FF3FD21} /qn", install}, File.ReadAllLines("/SysWOW64/msiexec.log"))
        Finally
            Directory.Delete("/SysWOW64", True)
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", saved)
            Registry.LocalMachine.DeleteSubKeyTree(UninstallKey & "SCPforAC" & version, False)
        End Try
    End Sub

    <Fact>
    Public Sub MissingPackageExitsWith3()
        File.Delete(Path.Combine(folder, "data", "SCP_S.~xe"))
        Dim shown As Task(Of Boolean) = PressEnterOn("Error")
        Assert.Equal(3, Run(Path.Combine(folder, "SCPforAC2Xsetup.exe"), """" & cad & """ True"))
        Assert.True(shown.Result)
    End Sub

    <Fact>
    Public Sub LuncherUpdateRules()
        Dim form As New SCPforAC2Xsetup.frmMain()
        SetField(form, "strInstallPath", cad)
        Dim installed As String = cad & "\Add-Ons\SCP\SCP.ini"
        Directory.CreateDirectory(Path.Combine(cad, "Add-Ons", "SCP"))
        SCPforAC2X.basStandard.blnWriteIniParameter(installed, "system", "build", "2024/01/01")
        SCPforAC2X.basStandard.blnWriteIniParameter(installed, "system", "version", "1.2.3")
        For Each rule As Tuple(Of String, String, Boolean) In {Tuple.Create("2024/02/01", "1.0.0", True),
                                                              Tuple.Create("2023/12/01", "9.9.9", False),
                                                              Tuple.Create("2024/01/01", "1.2.4", True),
                                                              Tuple.Create("2024/01/01", "1.2.3", False),
                                                              Tuple.Create("x", "1.10.0", True),
                                                              Tuple.Create("x", "1.2", True)}
            SetField(form, "strBuild", rule.Item1)
            SetField(form, "strVersion", rule.Item2)
            Assert.Equal(rule.Item3, CallPrivate(form, "checkLuncherUpdate"))
        Next
    End Sub

    <Fact>
    Public Sub FreeKeySkipsATakenKey()
        Dim form As New SCPforAC2Xsetup.frmMain()
        SetField(form, "strARCHICAD", version)
        Assert.Equal(1, CallPrivate(form, "getFreeKey2X"))
        Registry.LocalMachine.CreateSubKey(UninstallKey & "SCPforAC" & version).Close()
        Assert.Equal(2, CallPrivate(form, "getFreeKey2X"))
        Registry.LocalMachine.DeleteSubKeyTree(UninstallKey & "SCPforAC" & version)
    End Sub
End Class
