''' <summary>
''' Reads setup.ini next to the program to set up a setup window, then either runs an elevated
''' setup.exe to install or runs an elevated uninstall.exe copied out of the target folder. Load
''' fills the shared fields (subfolder, checked exe name, build, flags) that every install, check
''' and uninstall routine reads, so Load must finish before any of them run. An install goes through
''' startInstall: it checks the path, compares builds with the installed setting.ini, asks for
''' confirmation, creates the folder, clears the previous install through deletePreInstall, writes
''' the path and flags into setup.ini and waits for setup.exe. Each edit of the path box recomputes
''' which buttons are enabled.
''' </summary>
Public Class frmMain
    ''' <summary>
    ''' Ends with a backslash from Load on, so file names are appended directly.
    ''' </summary>
    Dim strAppPath As String = ""
    Dim strIniPath As String = ""

    Dim blnSilent As Boolean = False
    Dim blnAdmin As Boolean = False
    Dim blnForce As Boolean = False
    ''' <summary>
    ''' The ini default for down is "true", so this is set unless the ini gives another value;
    ''' checkCanInstall then skips its build check.
    ''' </summary>
    Dim blnDown As Boolean = False
    Dim blnUninstallEnd As Boolean = False
    ''' <summary>
    ''' Holds a date string, a numeric string or "". The kind decides whether startInstall compares
    ''' builds as dates or as numbers.
    ''' </summary>
    Dim strBuild As String = ""
    ''' <summary>
    ''' The install subfolder under the chosen path, relative and ending with a backslash after
    ''' Load.
    ''' </summary>
    Dim strFolder As String = ""
    Dim strEXE As String = ""

    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' End stops the whole process, so every Me.Close in Load, after a silent run or after
        ' uninstallend ends the program.
        Dispose()
        End
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles Me.Load
        strAppPath = My.Application.Info.DirectoryPath & "\"
        strIniPath = strAppPath & "setup.ini"
        ' Without setup.ini or data\pack.exe the form closes before anything is shown.
        If System.IO.File.Exists(strIniPath) = False Then
            Me.Close()
            Exit Sub
        End If
        If System.IO.File.Exists(strAppPath & "data\pack.exe") = False Then
            Me.Close()
            Exit Sub
        End If

        strFolder = strGetIniParameter(strIniPath, "system", "folder", "")
        If strFolder = "" Then
            Me.Close()
            Exit Sub
        End If
        ' Mid with start = Length returns the last character, so "App" becomes "App\" and "App\"
        ' stays as it is.
        If Mid(strFolder, strFolder.Length) <> "\" Then strFolder &= "\"
        ' May be empty. File.Exists then tests the folder path itself, so checkCanInstall treats
        ' the program as absent and checkInstalled returns False.
        strEXE = strGetIniParameter(strIniPath, "exist", "file", "")

        Dim tmpstr As String

        For Each strItem As String In (System.Environment.GetCommandLineArgs())
            ' Switches are matched after Trim and UCase, so "/silent " also counts. The ini values
            ' below can only turn a flag on, never turn off one given on the command line.
            If UCase(Trim(strItem)) = "/SILENT" Then blnSilent = True
            If UCase(Trim(strItem)) = "/ADMIN" Then blnAdmin = True
        Next
        If UCase(strGetIniParameter(strIniPath, "system", "silent", "")) = "TRUE" Then blnSilent = True
        If UCase(strGetIniParameter(strIniPath, "system", "admin", "")) = "TRUE" Then blnAdmin = True
        If UCase(strGetIniParameter(strIniPath, "system", "force", "")) = "TRUE" Then blnForce = True
        If UCase(strGetIniParameter(strIniPath, "system", "down", "true")) = "TRUE" Then blnDown = True
        If UCase(strGetIniParameter(strIniPath, "system", "uninstallend", "")) = "TRUE" Then blnUninstallEnd = True

        '---------- cancel title
        cmdCancel.Text = strGetIniParameter(strIniPath, "system", "cancel", "中止")

        '-------------------
        If blnAdmin = False Then
            ' Without /ADMIN or admin=true the form closes at once.
            Me.Close()
            Exit Sub
        End If

        '--------------------
        strBuild = strGetIniParameter(strIniPath, "system", "build", "")
        ' A build that is neither a date nor a number is dropped, so the title gets no suffix and
        ' no build comparisons happen.
        If IsDate(strBuild) = False And IsNumeric(strBuild) = False Then strBuild = ""
        Me.Text = strGetIniParameter(strIniPath, "caption", "form", "setup")

        lblTitle.Text = strGetIniParameter(strIniPath, "caption", "title", "")
        If strBuild <> "" Then lblTitle.Text &= " (Build " & strBuild & ")"

        ' A literal \n in the ini text becomes a line break.
        lblExplain.Text = Replace(strGetIniParameter(strIniPath, "caption", "explain", ""), "\n", vbCrLf)

        tmpstr = strGetIniParameter(strIniPath, "system", "path", "C:\Applications\")
        ' An empty path or one with a wildcard falls back to the 32-bit Program Files folder.
        If tmpstr = "" Or InStr(tmpstr, "*") > 0 Then
            tmpstr = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86)
        End If
        ' Only paths longer than 8 characters get a trailing backslash. "C:\Program Files (x86)"
        ' becomes "C:\Program Files (x86)\", while "D:\Apps" (7 characters) stays unchanged.
        If tmpstr.Length > 8 And Mid(tmpstr, tmpstr.Length) <> "\" Then tmpstr = tmpstr & "\"
        txtPath.Text = tmpstr
        ' lock=true freezes the box and the browse button. startInstall unlocks both if the folder
        ' cannot be created.
        If txtPath.Text <> "" And UCase(strGetIniParameter(strIniPath, "system", "lock", "")) = "TRUE" Then
            txtPath.ReadOnly = True
            txtPath.BackColor = SystemColors.Window
            cmdRef.Enabled = False
        End If

        If txtPath.Text <> "" Then cmdInstall.Enabled = checkCanInstall()
        tmpstr = strGetIniParameter(strIniPath, "form", "height", "")
        If IsNumeric(tmpstr) Then
            ' Heights of 200 or less are ignored.
            If CInt(tmpstr) > 200 Then
                Me.Height = CInt(tmpstr)
            End If
        End If
        If blnSilent = True Then
            ' A silent run installs with no prompts and then closes, which ends the process.
            startInstall()
            Me.Close()
        End If

    End Sub

    Private Sub cmdRef_Click(sender As Object, e As EventArgs) Handles cmdRef.Click
        Dim fileDig As System.Windows.Forms.FolderBrowserDialog
        fileDig = New System.Windows.Forms.FolderBrowserDialog

        Dim tmpPath As String = txtPath.Text

        fileDig.Description = "インストール先を指定してください。"
        ' The dialog opens at the current path. Cancelling leaves the box unchanged.
        fileDig.SelectedPath = tmpPath
        fileDig.ShowNewFolderButton = True
        If fileDig.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtPath.Text = fileDig.SelectedPath
        End If
    End Sub

    Private Sub cmdStart_Click(sender As Object, e As EventArgs) Handles cmdInstall.Click
        '---------------------
        If startInstall() = True Then
            Threading.Thread.Sleep(500)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns False when the install is refused before setup.exe starts or when setup.exe cannot
    ''' be started. Returns True once setup.exe has run, whatever its exit code.
    ''' </summary>
    Private Function startInstall() As Boolean
        ' A path with only spaces trims to "" and is refused.
        Dim tmpPath As String = Trim(txtPath.Text)
        If tmpPath = "" Then
            If blnSilent = False Then
                MsgBox("インストール先が指定されていません。", MsgBoxStyle.Critical, "Error")
            End If
            Return False
        Else
            If Mid(tmpPath, tmpPath.Length) <> "\" Then tmpPath = tmpPath & "\"
        End If

        Dim blnForceSet As Boolean = False

        ' Reads the build already installed in the target subfolder.
        Dim tmpstr As String = strGetIniParameter(tmpPath & strFolder & "setting.ini", "system", "build", "")
        ' Builds are compared only when both are dates or both are numbers. For example, an
        ' incoming 20 against an installed 25 gives 20 <= 25, which flags an equal or newer
        ' install. Mixed kinds never flag.
        If IsDate(strBuild) And IsDate(tmpstr) Then
            If CDate(strBuild) <= CDate(tmpstr) Then blnForceSet = True
        ElseIf IsNumeric(strBuild) And IsNumeric(tmpstr) Then
            If CDbl(strBuild) <= CDbl(tmpstr) Then blnForceSet = True
        End If

        If strEXE <> "" Then
            ' If the configured exe is absent from the target, the installed build is ignored.
            If System.IO.File.Exists(tmpPath & strFolder & strEXE) = False Then blnForceSet = False
        End If

        If blnForceSet = True Then
            ' An interactive run asks, showing the installed build. A silent run refuses unless
            ' force=true.
            If blnSilent = False Then
                If MsgBox("新しいBuild（" & tmpstr & "）がインストール済みです。" & vbCrLf & "インストールを開始しますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "確認") <> MsgBoxResult.Yes Then
                    Return False
                End If
            Else
                If blnForce = False Then
                    Return False
                End If
            End If
        Else
            If blnSilent = False Then
                If MsgBox("インストールを開始しますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "確認") <> MsgBoxResult.Yes Then
                    Return False
                End If
            End If
        End If

        If System.IO.Directory.Exists(tmpPath) = False Then
            ' Creation errors are swallowed. The Exists check below decides the outcome.
            Try
                System.IO.Directory.CreateDirectory(tmpPath)
                downFolderAcLevel(tmpPath)
            Catch ex As Exception
            End Try
            System.Windows.Forms.Application.DoEvents()
        End If
        ' Checked again after the create attempt, which fails on a missing drive or a bad name. If
        ' the folder is still missing the path is refused and the box is unlocked so another can be
        ' chosen.
        If System.IO.Directory.Exists(tmpPath) = False Then
            If blnSilent = False Then
                MsgBox("指定されたインストール先が不正です。", MsgBoxStyle.Critical, "Error")
            End If
            txtPath.ReadOnly = False
            cmdRef.Enabled = True
            Return False
        End If

        ' Removes shortcuts and files of the previous install recorded in install.txt before
        ' setup.exe runs.
        deletePreInstall()

        ' Boolean.ToString writes "True"/"False", which setup.exe reads. Load's UCase comparison with
        ' "TRUE" reads admin back; silent gets the ini's own value again once setup.exe has ended.
        blnWriteIniParameter(strIniPath, "system", "path", tmpPath)
        blnWriteIniParameter(strIniPath, "system", "folder", strFolder)
        ' Kept so the Finally block can put the ini's own silent value back.
        Dim strIniSilent As String = strGetIniParameter(strIniPath, "system", "silent", "")
        blnWriteIniParameter(strIniPath, "system", "silent", blnSilent.ToString)
        blnWriteIniParameter(strIniPath, "system", "admin", blnAdmin.ToString)

        Dim cmdLine As New System.Diagnostics.ProcessStartInfo
        cmdLine.UseShellExecute = True
        cmdLine.FileName = strAppPath & "setup.exe"
        ' With UseShellExecute, the runas verb starts setup.exe elevated. ErrorDialog shows launch
        ' errors parented to this form.
        cmdLine.Verb = "runas"
        cmdLine.ErrorDialog = True
        cmdLine.ErrorDialogParentHandle = Me.Handle

        ' The form is disabled and the UI thread blocks in WaitForExit until setup.exe ends.
        Me.Enabled = False
        Dim exwait As Integer = 0
        Try
            Using proc As System.Diagnostics.Process = System.Diagnostics.Process.Start(cmdLine)
                System.Windows.Forms.Application.DoEvents()
                proc.WaitForExit()
                exwait = proc.ExitCode
            End Using

        Catch ex As System.ComponentModel.Win32Exception
            ' Raised when the process cannot start, for example when the elevation prompt is
            ' declined.
            MsgBox(ex.Message)
            Me.Enabled = True
            Return False
        Finally
            ' The ini gets its own silent value back, so a /SILENT run leaves later starts as they were.
            blnWriteIniParameter(strIniPath, "system", "silent", strIniSilent)
        End Try
        Me.Enabled = True

        ' A silent run reports nothing, not even a nonzero exit code.
        If blnSilent = True Then
            Return True
        Else
            ' Toggling TopMost brings the form back in front after the child process ends.
            Me.TopMost = True
            System.Windows.Forms.Application.DoEvents()
            Me.TopMost = False
            If exwait = 0 Then
                MsgBox("インストールを完了しました。", MsgBoxStyle.Information, "完了")
            Else
                MsgBox("インストールに失敗しました(" & exwait.ToString & ")", MsgBoxStyle.Critical, "Error")
            End If
            Return True
        End If
    End Function

    Private Sub txtPath_TextChanged(sender As Object, e As EventArgs) Handles txtPath.TextChanged
        ' Runs on every change, including the assignment in Load, so both buttons follow the
        ' current text and each keystroke touches the disk.
        Dim tmpIns As Boolean = checkCanInstall()
        Dim tmpUns As Boolean = checkInstalled()
        cmdInstall.Enabled = tmpIns
        cmdUninstall.Enabled = tmpUns
    End Sub
    ''' <summary>
    ''' Returns False for an empty path or a missing folder. The exception is c:\applications\ (the
    ''' ini default), which is allowed while absent because startInstall creates it. Otherwise it
    ''' allows the install when blnDown is set, when the exe is absent, or when the builds are not
    ''' both dates or the new date is later. Numeric builds therefore always pass here.
    ''' </summary>
    Private Function checkCanInstall() As Boolean
        If txtPath.Text = "" Then Return False
        Dim tmpPath As String = txtPath.Text
        If Mid(tmpPath, tmpPath.Length) <> "\" Then tmpPath = tmpPath & "\"

        If System.IO.Directory.Exists(tmpPath) = False Then
            If tmpPath.ToLower <> "c:\applications\" Then Return False
        End If

        If blnDown = True Then Return True

        tmpPath &= strFolder
        If System.IO.File.Exists(tmpPath & strEXE) = False Then
            Return True
        End If

        Dim tmpstr As String = strGetIniParameter(tmpPath & "setting.ini", "system", "build", "")
        If IsDate(strBuild) = False Or IsDate(tmpstr) = False Then Return True
        If CDate(strBuild) > CDate(tmpstr) Then Return True

        Return False
    End Function

    ''' <summary>
    ''' True only when the subfolder, the exe, uninstall.exe and install.txt all exist, the file
    ''' named by exist exists, and install.txt records this subfolder as its path, compared without
    ''' regard to case.
    ''' </summary>
    Private Function checkInstalled() As Boolean
        If txtPath.Text = "" Then Return False
        Dim tmpPath As String = txtPath.Text
        If Mid(tmpPath, tmpPath.Length) <> "\" Then tmpPath = tmpPath & "\"
        tmpPath &= strFolder

        If System.IO.Directory.Exists(tmpPath) = False Then Return False
        If System.IO.File.Exists(tmpPath & strEXE) = False Then Return False
        If System.IO.File.Exists(tmpPath & "uninstall.exe") = False Then Return False
        If System.IO.File.Exists(tmpPath & "install.txt") = False Then Return False

        Dim tmpstr As String = strGetIniParameter(tmpPath & "install.txt", "install", "exist", "")
        ' The exist entry is used as a full path, not relative to the subfolder.
        If System.IO.File.Exists(tmpstr) = False Then Return False
        tmpstr = strGetIniParameter(tmpPath & "install.txt", "install", "path", "")
        If UCase(tmpstr) <> UCase(tmpPath) Then Return False


        Return True
    End Function

    Private Sub cmdUninstall_Click(sender As Object, e As EventArgs) Handles cmdUninstall.Click
        If checkInstalled() = False Then Exit Sub

        Dim tmpPath As String = txtPath.Text
        If Mid(tmpPath, tmpPath.Length) <> "\" Then tmpPath = tmpPath & "\"
        Dim tmpPath2 As String = tmpPath & strFolder
        tmpPath = tmpPath2 & "install.txt"

        Dim tmpstr As String = ""
        ' checkInstalled already required this path match, so with same=true the message is shown
        ' only if install.txt changes between the two reads.
        If UCase(strGetIniParameter(tmpPath, "install", "same", "")) = "TRUE" Then
            tmpstr = strGetIniParameter(tmpPath, "install", "path", "")
            If UCase(tmpstr) <> UCase(tmpPath2) Then
                MsgBox("インストールパスが一致しません。", MsgBoxStyle.Critical, "Error")
                Exit Sub
            End If
        End If
        tmpstr = strGetIniParameter(tmpPath, "install", "name", "")
        If MsgBox("「" & tmpstr & "」をアンインストールしますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "確認") <> MsgBoxResult.Yes Then Exit Sub
        ' Two separate confirmations are required before anything runs.
        If MsgBox("本当に「" & tmpstr & "」をアンインストールしますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "再確認") <> MsgBoxResult.Yes Then Exit Sub

        ' The uninstaller is copied into the program folder, overwriting any older copy, so it
        ' runs from outside the folder it removes.
        System.IO.File.Copy(tmpPath2 & "uninstall.exe", strAppPath & "uninstall.exe", True)

        Dim cmdLine As New System.Diagnostics.ProcessStartInfo

        cmdLine.UseShellExecute = True
        cmdLine.FileName = strAppPath & "uninstall.exe"
        ' The quoted install.txt path is passed along with /SILENT.
        cmdLine.Arguments = """" & tmpPath & """" & " /SILENT"
        cmdLine.Verb = "runas"
        cmdLine.ErrorDialog = True
        cmdLine.ErrorDialogParentHandle = Me.Handle

        Me.Enabled = False
        Dim exwait As Integer = 0
        Try
            Using proc As System.Diagnostics.Process = System.Diagnostics.Process.Start(cmdLine)
                System.Windows.Forms.Application.DoEvents()
                proc.WaitForExit()
                exwait = proc.ExitCode
            End Using

        Catch ex As System.ComponentModel.Win32Exception
            MsgBox(ex.Message)
            Me.Enabled = True
            Exit Sub
        End Try
        Me.Enabled = True
        Me.TopMost = True
        System.Windows.Forms.Application.DoEvents()
        Me.TopMost = False
        If exwait = 0 Then
            MsgBox("アンインストールを完了しました。", MsgBoxStyle.Information, "完了")
            ' uninstallend=true closes the program after a successful uninstall.
            If blnUninstallEnd = True Then
                Me.Enabled = False
                Threading.Thread.Sleep(500)
                Me.Close()
                Exit Sub
            End If
        Else
            MsgBox("アンインストールに失敗しました(" & exwait.ToString & ")", MsgBoxStyle.Critical, "Error")
        End If

        ' The install button is re-evaluated against the now-emptied folder. Uninstall stays
        ' disabled until the path text changes.
        cmdInstall.Enabled = checkCanInstall()
        cmdUninstall.Enabled = False
    End Sub

    ''' <summary>
    ''' Does nothing unless install.txt exists and its recorded path matches this folder. Shortcut
    ''' entries are absolute paths and are deleted only if present.
    ''' </summary>
    Private Sub deletePreInstall()
        Dim tmpPath As String = txtPath.Text
        If Mid(tmpPath, tmpPath.Length) <> "\" Then tmpPath = tmpPath & "\"
        Dim tmpPath2 As String = tmpPath & strFolder
        tmpPath = tmpPath2 & "install.txt"

        If System.IO.File.Exists(tmpPath) = False Then Exit Sub

        Dim tmpstr As String = strGetIniParameter(tmpPath, "install", "path", "")
        If UCase(tmpstr) <> UCase(tmpPath2) Then Exit Sub

        ' Three shortcut keys are each handled the same way. An empty entry or a missing file is
        ' skipped.
        tmpstr = strGetIniParameter(tmpPath, "shortcut", "program", "")
        If tmpstr <> "" Then
            If System.IO.File.Exists(tmpstr) = True Then
                System.IO.File.Delete(tmpstr)
            End If
        End If
        tmpstr = strGetIniParameter(tmpPath, "shortcut", "desktop", "")
        If tmpstr <> "" Then
            If System.IO.File.Exists(tmpstr) = True Then
                System.IO.File.Delete(tmpstr)
            End If
        End If
        tmpstr = strGetIniParameter(tmpPath, "shortcut", "startup", "")
        If tmpstr <> "" Then
            If System.IO.File.Exists(tmpstr) = True Then
                System.IO.File.Delete(tmpstr)
            End If
        End If

        ' deleteFilesByList returns False when no file is left under the subfolder. Only then is
        ' the whole subfolder tree removed, so leftover unlisted files keep the folder.
        If deleteFilesByList(tmpPath2) = False Then
            If System.IO.Directory.Exists(tmpPath2) = True Then
                System.IO.Directory.Delete(tmpPath2, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes the subfolders named by folder and folder1 to folder9 in install.txt, then the comma
    ''' lists in files and files1 to files9, all relative to strPath. It then reports whether any
    ''' file is left anywhere below strPath.
    ''' </summary>
    Private Function deleteFilesByList(strPath As String) As Boolean

        If Mid(strPath, strPath.Length) <> "\" Then strPath = strPath & "\"

        For i As Integer = 0 To 9
            Dim tmpPar As String = "folder"
            If i > 0 Then tmpPar = "folder" & i.ToString
            ' install.txt is read again on each pass, so it must not be inside a listed folder or
            ' files list, or later keys read as empty.
            Dim tmpPath As String = strGetIniParameter(strPath & "install.txt", "install", tmpPar, "")
            If tmpPath <> "" Then
                tmpPath = strPath & tmpPath
                If System.IO.Directory.Exists(tmpPath) = True Then
                    System.IO.Directory.Delete(tmpPath, True)
                End If
            End If
        Next

        For i As Integer = 0 To 9
            Dim tmpPar As String = "files"
            If i > 0 Then tmpPar = "files" & i.ToString
            Dim tmpFile As String = strGetIniParameter(strPath & "install.txt", "install", tmpPar, "")

            ' For example, "a.dll, b.dll" splits into two names. Each is trimmed and then deleted
            ' if present.
            Dim tmpFiles() As String = Split(tmpFile, ",")
            ' An empty or missing key splits into one empty element and is skipped.
            If tmpFiles(0) = "" Then Continue For
            For j As Integer = 0 To tmpFiles.Count - 1
                Dim tmpPath As String = Trim(tmpFiles(j))
                If tmpPath <> "" Then
                    tmpPath = strPath & tmpPath
                    If System.IO.File.Exists(tmpPath) = True Then
                        System.IO.File.Delete(tmpPath)
                    End If
                End If
            Next
        Next

        Dim di As New System.IO.DirectoryInfo(strPath)

        ' Searches all subdirectories, so files nested in unlisted folders also count as
        ' remaining.
        Dim fList As System.IO.FileInfo() = di.GetFiles("*.*", System.IO.SearchOption.AllDirectories)

        If fList.Count > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

End Class
