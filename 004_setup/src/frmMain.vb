' Runs a setup driven by setup.ini beside the executable. When the form is shown, it reads and
' checks the ini settings and runs an existing uninstaller if a previous install is found. It then
' starts data\pack.exe from the target path, waits for it, and creates shortcuts, an optional file
' association and uninstall records. Any failed check stores an exit code and closes the form, and
' FormClosing hands that code to the process. The fields carry ini values between the Shown
' handler and the helpers, and strPath changes midway from the parent path to the install folder,
' so the helpers depend on when they are called.
Imports Microsoft.Win32
Imports System.IO
Imports System.ComponentModel
Public Class frmMain
    Dim strAppPath As String = ""
    Dim strIniPath As String = ""
    Dim blnSilent As Boolean = False
    Dim blnAdmin As Boolean = False
    Dim strBuild As String = ""
    Dim strPath As String = ""
    Dim strFolder As String = ""
    ''' <summary>
    ''' Exit code given to the process on close: 0 when every step passed, 1 for a bad or missing
    ''' setting, 3 for a missing file.
    ''' </summary>
    Dim lngExitCode As Integer = 0
    ''' <summary>
    ''' Set by regAssociation, and read by makeUninstallInfo to decide whether association details
    ''' go into install.txt.
    ''' </summary>
    Private blnAssociation As Boolean = False
    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The code is set before the close finishes, so every early Me.Close in the Shown handler
        ' reports its own value.
        Environment.ExitCode = lngExitCode
        Application.DoEvents()
        Threading.Thread.Sleep(100)
        Application.DoEvents()
        MyBase.Dispose()
    End Sub
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
    Private Sub frmMain_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Dim strD As String

        ' Switching TopMost on and straight off brings the window to the front once without
        ' keeping it above other windows.
        Me.TopMost = True
        Application.DoEvents()
        Me.TopMost = False

        strAppPath = My.Application.Info.DirectoryPath & "\"
        strIniPath = strAppPath & "setup.ini"
        If (Not File.Exists(strIniPath)) Then
            lngExitCode = 1
            Me.Close()
            Exit Sub
        End If

        ' These values are converted to Boolean, so the ini must hold text such as "True", "False"
        ' or a number; a missing or other value ends setup with code 1.
        Try
            blnSilent = strGetIniParameter(strIniPath, "system", "silent", "")
            blnAdmin = strGetIniParameter(strIniPath, "system", "admin", "")
        Catch ex As InvalidCastException
            ' blnAdmin is left False, so the check below ends setup with code 1.
        End Try
        If (Not blnAdmin) Then
            lngExitCode = 1
            Me.Close()
            Exit Sub
        End If

        strBuild = strGetIniParameter(strIniPath, "system", "build", "")
        ' The build is kept only if it parses as a date or a number; otherwise an empty build is
        ' recorded in setting.ini and the registry.
        If (Not IsDate(strBuild) And Not IsNumeric(strBuild)) Then strBuild = ""
        strPath = strGetIniParameter(strIniPath, "system", "path", "")
        If (strPath = "" Or Not Directory.Exists(strPath)) Then
            lngExitCode = 1
            Me.Close()
            Exit Sub
        End If
        strFolder = strGetIniParameter(strIniPath, "system", "folder", "")
        If (strFolder = "") Then
            lngExitCode = 1
            Me.Close()
            Exit Sub
        End If
        ' Mid starting at the last position returns the final character, so "App" becomes "App\"
        ' while "App\" is left as is; the empty check above keeps Length from being zero.
        If (Mid(strFolder, strFolder.Length) <> "\") Then strFolder = strFolder & "\"
        strD = strAppPath & "data\pack.exe"
        If (Not File.Exists(strD)) Then
            lngExitCode = 3
            Me.Close()
            Exit Sub
        End If
        ' This must run before strPath has the folder appended, because deletePreInstalled builds
        ' its paths from strPath & strFolder.
        Call deletePreInstalled()
        ' pack.exe runs with the target path as its current directory, and setup waits for it
        ' before the shortcut targets are checked under that path.
        Directory.SetCurrentDirectory(strPath)
        Dim packProcess As Process = System.Diagnostics.Process.Start(strD)
        packProcess.WaitForExit()

        ' From here on, strPath is the install folder with a trailing backslash, and every later
        ' path is built on it.
        strPath = strPath & strFolder

        '$S
        Dim lstSTpath() As String = {"", "", "", "", "", ""}
        ' lng indexes lstSTpath. The first section fills slots 0 to 2, and resetting lng to 2
        ' after each section makes the second fill 3 to 5, even when the first section has no
        ' path.
        Dim lng As Integer = -1
        Dim lstSection() As String = {"shortcut", "shortcut2"}
        For Each strSection As String In lstSection
            strD = strGetIniParameter(strIniPath, strSection, "path", "")
            If (strD <> "") Then
                strD = strPath & strD
                If (Not File.Exists(strD)) Then
                    lngExitCode = 3
                    Me.Close()
                    Exit Sub
                End If
                Dim strNM As String = strGetIniParameter(strIniPath, strSection, "name", "")
                If (strNM = "") Then strNM = Path.GetFileNameWithoutExtension(strD)
                Dim strCmd As String = strGetIniParameter(strIniPath, strSection, "switch", "")
                For Each strID As String In {"program", "desktop", "startup"}
                    lng = lng + 1
                    ' Only the text True, in any letter case, creates a shortcut. The value from
                    ' strMakeShortCut fills the slot in program, desktop, startup order, matching
                    ' the keys makeUninstallInfo writes.
                    If (UCase(strGetIniParameter(strIniPath, strSection, strID, "")) = "TRUE") Then lstSTpath(lng) = strMakeShortCut(strD, strCmd, strNM, strD, 0, strID)
                Next
            End If
            ' For example, if shortcut has no path, lng stays -1 and then becomes 2, so shortcut2
            ' still lands in slots 3, 4 and 5.
            lng = 2
        Next
        blnAssociation = regAssociation()
        Call makeUninstallInfo(lstSTpath)
        ' makeUninstallInfo has closed setup with code 3 when the exist file is missing.
        If (lngExitCode <> 0) Then Exit Sub

        ' The build is written to setting.ini in the install folder even when it is empty.
        Call blnWriteIniParameter(strPath & "setting.ini", "System", "Build", strBuild)


        Me.Close()
    End Sub
    ''' <summary>
    ''' Removes a previous install only when the target folder holds both uninstall.exe and
    ''' install.txt. It runs the uninstaller with install.txt as its argument and waits, so the
    ''' removal ends before pack.exe extracts.
    ''' </summary>
    Private Sub deletePreInstalled()
        If (Not blnAdmin) Then Exit Sub
        Dim strU As String = strPath & strFolder & "uninstall.exe"
        Dim strT As String = strPath & strFolder & "install.txt"
        If (Not File.Exists(strU) Or Not File.Exists(strT)) Then Exit Sub
        ' The uninstaller is copied to the setup directory and run from there rather than from
        ' inside the folder it removes, overwriting any earlier copy.
        File.Copy(strU, strAppPath & "uninstall.exe", True)
        Dim si As New ProcessStartInfo
        si.UseShellExecute = True
        si.FileName = strAppPath & "uninstall.exe"
        si.Arguments = "/silent """ & strT & """"
        ' The runas verb with shell execute asks Windows for elevation.
        si.Verb = "runas"
        si.ErrorDialog = True
        si.ErrorDialogParentHandle = Me.Handle
        Try
            Dim prc = System.Diagnostics.Process.Start(si)
            Application.DoEvents()
            prc.WaitForExit()
        Catch ex As Win32Exception
            MsgBox(ex.Message)
        End Try


    End Sub
    ''' <summary>
    ''' Registers the extension from the ini against the application in the install folder, and
    ''' returns False without touching the registry if a setting is missing or invalid.
    ''' </summary>
    Private Function regAssociation() As Boolean

        Dim strEXT = strGetIniParameter(strIniPath, "Association", "ext", "")
        Dim strAPP = strGetIniParameter(strIniPath, "Association", "app", "")
        Dim strTYP = strGetIniParameter(strIniPath, "Association", "type", "")
        If (strEXT = "" Or strAPP = "") Then Return False
        If (Mid(strEXT, 1, 1) <> ".") Then Return False
        ' InStr is 1-based and returns 0 when not found, so the name must contain .EXE after at
        ' least one character; "tool.exe" gives 5 and passes.
        If (InStr(UCase(strAPP), ".EXE") <= 1) Then Return False
        ' The default type drops the last four characters, so "tool.exe" gives "tool" and the file
        ' type key becomes "tool.0".
        If (strTYP = "") Then strTYP = Mid(strAPP, 1, strAPP.Length - 4)
        strAPP = strPath & strAPP
        If (Not File.Exists(strAPP)) Then Return False

        Dim extension As String = strEXT
        Dim applicationCommand As String = """" & strAPP & """ ""%1"""
        Dim fileType As String = strTYP & ".0"
        Dim fileTypeDescription As String = strTYP & "データファイル"
        Dim verb As String = "open"
        Dim verbDescription As String = strTYP & "で開く(&O)"
        Dim iconFile As String = strAPP
        Dim iconIndex As Integer = 0

        ' Five keys are written in turn: the extension points to the file type, which holds a
        ' description, an open verb, the command passing the file as %1, and the icon taken from
        ' the executable at index 0.
        Dim rkClasses As RegistryKey = Registry.ClassesRoot

        Dim rk As RegistryKey
        '拡張子とファイルタイプの関連付け
        rk = rkClasses.CreateSubKey(extension)
        rk.SetValue("", fileType)
        rk.Close()
        'ファイルタイプの設定
        rk = rkClasses.CreateSubKey(fileType)
        rk.SetValue("", fileTypeDescription)
        rk.Close()
        '動詞と関連付けソフトの関連付け
        rk = rkClasses.CreateSubKey(fileType & "\shell\" & verb)
        rk.SetValue("", verbDescription)
        rk.Close()
        '動詞に関連付けられたコマンドを実行するよう設定
        rk = rkClasses.CreateSubKey(fileType & "\shell\" & verb & "\command")
        rk.SetValue("", applicationCommand)
        rk.Close()
        'ファイルタイプのアイコンを設定
        rk = rkClasses.CreateSubKey(fileType & "\DefaultIcon")
        rk.SetValue("", iconFile & "," & iconIndex.ToString())
        rk.Close()

        Return True

    End Function
    ''' <summary>
    ''' Writes install.txt for the uninstaller (name, path, exist file, all six shortcut slots,
    ''' association and registry key), then an Uninstall registry entry when a RegKey is given.
    ''' </summary>
    Private Function makeUninstallInfo(lstSTpath As String()) As Boolean
        Dim strT As String = strGetIniParameter(strIniPath, "exist", "file", "")
        If (strT <> "") Then
            strT = strPath & strT
            If (Not File.Exists(strT)) Then
                lngExitCode = 3
                Me.Close()
                Return False
            End If
        End If
        Dim strINF = strPath & "install.txt"
        Dim strNM = strGetIniParameter(strIniPath, "uninstall", "name", "")
        If (strNM = "") Then strNM = Path.GetFileNameWithoutExtension(strT)

        Call blnWriteIniParameter(strINF, "install", "name", strNM)
        Call blnWriteIniParameter(strINF, "install", "path", strPath)
        Call blnWriteIniParameter(strINF, "install", "exist", strT)
        Call blnWriteIniParameter(strINF, "shortcut", "program", lstSTpath(0))
        Call blnWriteIniParameter(strINF, "shortcut", "desktop", lstSTpath(1))
        Call blnWriteIniParameter(strINF, "shortcut", "startup", lstSTpath(2))

        Call blnWriteIniParameter(strINF, "shortcut2", "program", lstSTpath(3))
        Call blnWriteIniParameter(strINF, "shortcut2", "desktop", lstSTpath(4))
        Call blnWriteIniParameter(strINF, "shortcut2", "startup", lstSTpath(5))

        If blnAssociation Then
            Dim strEXT = strGetIniParameter(strIniPath, "Association", "ext", "")
            Dim strAPP = strGetIniParameter(strIniPath, "Association", "app", "")
            Dim strTYP = strGetIniParameter(strIniPath, "Association", "type", "")
            ' The type is derived exactly as in regAssociation, so the recorded "type.0" names the
            ' same key that was created.
            If (strTYP = "") Then strTYP = Mid(strAPP, 1, strAPP.Length - 4)
            strTYP = strTYP & ".0"
            Call blnWriteIniParameter(strINF, "association", "ext", strEXT)
            Call blnWriteIniParameter(strINF, "association", "type", strTYP)
        End If

        Dim strk = strGetIniParameter(strIniPath, "uninstall", "RegKey", "")
        Call blnWriteIniParameter(strINF, "registry", "key", strk)
        ' Without a RegKey no uninstall entry is made, rather than writing onto the Uninstall key itself.
        If (strk = "") Then Return False
        ' The entry is created under the 32-bit Wow6432Node view of the Uninstall key, using the
        ' RegKey text as its subkey name.
        Dim regKey As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Uninstall\" & strk)
        If (regKey Is Nothing) Then
            Return False
        End If
        regKey.SetValue("DisplayName", strNM)
        regKey.SetValue("DisplayVersion", strBuild)
        regKey.SetValue("Publisher", "DRASABEX")
        ' The trailing backslash is dropped for the install location, so "C:\Apps\Tool\" is stored
        ' as "C:\Apps\Tool".
        regKey.SetValue("InstallLocation", Mid(strPath, 1, strPath.Length - 1))
        regKey.SetValue("UninstallString", """" & strPath & "uninstall.exe"" /Remove")
        regKey.Close()
        Return True
    End Function
End Class
