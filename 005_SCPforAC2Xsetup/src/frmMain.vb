' Runs a silent setup step for the SCP add-on. On load it reads settings from data\SCP.ini beside
' the executable and checks that each required package is present. It then removes the previous
' installation under the folder given as the first command-line argument and, if the second
' argument is True, installs again. Packages are kept with altered extensions (.~xe, .~si), copied
' to runnable names, run one after another with WaitForExit, then deleted. The installed
' Add-Ons\SCP\SCP.ini is the shared record: install writes the registry key name, version, build
' and per-mode file lists into it, and uninstall reads them back.
Imports System.IO
Imports Microsoft.Win32
Public Class frmMain

    ' アプリケーションパス
    Dim strAppPath As String = ""
    ''' <summary>
    ''' Target folder taken from the first command-line argument; every install and uninstall path
    ''' is built by appending a backslash-led suffix to it.
    ''' </summary>
    Dim strInstallPath As String = ""
    Dim strARCHICAD As String
    Dim strBuild As String = ""
    Dim strVersion As String = ""
    ''' <summary>
    ''' Section name in both SCP.ini files that holds this setup's version, build and file list, so
    ''' several sections can coexist in one installed SCP.ini.
    ''' </summary>
    Dim strMode As String

    Dim blnRenvirix As Boolean = False
    Dim blnDebug As Boolean = False
    Dim blnNPT As Boolean = True
    ''' <summary>
    ''' Compared in installLancher with the last-write time of the installed admin tool; an older
    ''' tool is uninstalled before the client package is installed.
    ''' </summary>
    Dim dayNTP As Date
    ''' <summary>
    ''' Stage code reported to the caller: 3 while checking packages, 2 during uninstall, 1 during
    ''' install, and 0 only when every step finished.
    ''' </summary>
    Dim lngExitCode As Integer = 0

    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' ExitCode is set here rather than at each Me.Close, so whichever stage closed the form
        ' reports its own code.
        System.Environment.ExitCode = lngExitCode
        Application.DoEvents()
        System.Threading.Thread.Sleep(100)
        Application.DoEvents()

        Me.Dispose()


    End Sub

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' アプリケーションパスを取得する
        strAppPath = My.Application.Info.DirectoryPath

        ' 設定ファイルを読み込む
        strARCHICAD = strGetIniParameter(strAppPath & "\data\SCP.ini", "system", "ARCHICAD", "")
        strBuild = strGetIniParameter(strAppPath & "\data\SCP.ini", "system", "build", "")
        strVersion = strGetIniParameter(strAppPath & "\data\SCP.ini", "system", "version", "")
        strMode = strGetIniParameter(strAppPath & "\data\SCP.ini", "system", "mode", "")
        ' The ini strings are converted implicitly to Boolean and Date on assignment.
        blnRenvirix = strGetIniParameter(strAppPath & "\data\SCP.ini", "system", "renvirix", "false")
        blnDebug = strGetIniParameter(strAppPath & "\data\SCP.ini", "system", "debug", "false")
        blnNPT = strGetIniParameter(strAppPath & "\data\SCP.ini", "system", "NPT", "true")
        dayNTP = strGetIniParameter(strAppPath & "\data\SCP.ini", "system", "NTP", "2018/06/04")

        lngExitCode = 3

        ' Not binds tighter than Or, so the G package is required unless renvirix is true and
        ' debug is false. The same test in installSCP decides whether G is run.
        If Not blnRenvirix Or blnDebug Then
            If Not File.Exists(strAppPath & "\data\SCP_G.~xe") Then
                MsgBox("パッケージが見つかりません(G)", MsgBoxStyle.Critical, "Error")
                Me.Close()
                Exit Sub
            End If
        End If
        If Not File.Exists(strAppPath & "\data\SCP_S.~xe") Then
            MsgBox("パッケージが見つかりません(S)", MsgBoxStyle.Critical, "Error")
            Me.Close()
            Exit Sub
        End If
        If Not File.Exists(strAppPath & "\data\SCP_A.~xe") Then
            MsgBox("パッケージが見つかりません(A)", MsgBoxStyle.Critical, "Error")
            Me.Close()
            Exit Sub
        End If
        If Not File.Exists(strAppPath & "\data\SCP_L.~xe") Then
            MsgBox("パッケージが見つかりません(L)", MsgBoxStyle.Critical, "Error")
            Me.Close()
            Exit Sub
        End If
        If blnNPT Then
            If Not File.Exists(strAppPath & "\data\NptClient.~si") Then
                MsgBox("パッケージが見つかりません(N)", MsgBoxStyle.Critical, "Error")
                Me.Close()
                Exit Sub
            End If
        End If

        ' Argument 0 is the install folder and argument 1 is parsed with CBool; uninstall always
        ' runs first, so a False flag performs removal only.
        strInstallPath = Trim(My.Application.CommandLineArgs(0))
        Dim blnInstall As Boolean = CBool(My.Application.CommandLineArgs(1))

        lngExitCode = 2
        ' アンインストール処理
        If Not uninstallSCP() Then
            Me.Close()
            Exit Sub
        End If

        lngExitCode = 1
        ' インストール処理
        If blnInstall Then
            If Not installSCP() Then
                Me.Close()
                Exit Sub
            End If
        End If

        lngExitCode = 0
        Me.Close()

    End Sub

    ''' <summary>
    ''' Deletes every file the installed SCP.ini lists under this setup's strMode section, then
    ''' hands that section to blnWriteIniParameter with Nothing for key and value.
    ''' </summary>
    Private Function deleteMyFiles() As Boolean
        Dim strDataFile As String = strInstallPath & "\Add-Ons\SCP\SCP.ini"
        Dim strItemArray() As String = getSectionItemListIniParameter(strDataFile, strMode)
        For i = 0 To UBound(strItemArray)
            ' Only numeric item names are file entries; other items in the section, such as the
            ' Version and Build written by writeIniByModuleLevel, are skipped.
            If IsNumeric(strItemArray(i)) Then
                Dim strFileName As String = strGetIniParameter(strDataFile, strMode, strItemArray(i), "")
                If strFileName <> "" Then
                    ' Stored paths are appended directly to strInstallPath, so they need a leading
                    ' backslash to resolve inside the install folder.
                    If File.Exists(strInstallPath & strFileName) Then
                        File.Delete(strInstallPath & strFileName)
                    End If
                End If
            End If
        Next
        blnWriteIniParameter(strDataFile, strMode, Nothing, Nothing)

        Return True
    End Function

    ''' <summary>
    ''' Returns False if any section of the installed SCP.ini still points to an existing file,
    ''' meaning another mode is still installed.
    ''' </summary>
    Private Function checkDeleteAll() As Boolean
        Dim strDataFile As String = strInstallPath & "\Add-Ons\SCP\SCP.ini"
        Dim strSectionArray() As String = getSectionListIniParameter(strDataFile)
        For i = 0 To UBound(strSectionArray)
            ' Only item 0 of each section is tested; if any section's item 0 names a file that
            ' still exists, the shared files stay.
            Dim strFileName As String = strGetIniParameter(strDataFile, strSectionArray(i), "0", "")
            If strFileName <> "" Then
                If File.Exists(strInstallPath & strFileName) Then
                    Return False
                End If
            End If
        Next

        Return True
    End Function

    Private Function uninstallSCP() As Boolean
        Dim strPath As String
        Dim strKey As String = ""

        strPath = strInstallPath & "\Add-Ons\SCP\SCP.ini"

        ' From here any runtime error continues at the next statement, so a failed delete does not
        ' abort; the existence check after the .gdx delete decides the result.
        On Error Resume Next
        ' SCPにより書き込まれたファイルをすべて削除する
        deleteMyFiles()

        ' 参照しているファイルを確認する
        If Not checkDeleteAll() Then
            ' Another section still has a file in place, so the shared files, folders and registry
            ' entry are kept and the uninstall still counts as successful.
            Return True
        End If

        ' 定義ファイルより鍵を取得する
        If File.Exists(strPath) Then strKey = strGetIniParameter(strPath, "system", "key", "")

        ' SCP用ファイルを削除する(Library Object)
        strPath = strInstallPath & "\Add-Ons\GDL\SCPlicense" & strARCHICAD & ".gdx"
        If File.Exists(strPath) Then
            File.Delete(strPath)

            Application.DoEvents()
            System.Threading.Thread.Sleep(100)
            Application.DoEvents()
        End If
        ' This is the only failure return: if the .gdx survives deletion, Load keeps exit code 2
        ' and stops before installing.
        If File.Exists(strPath) Then Return False

        ' SCP用フォルダ・ファイルを削除する(SCP systemfolder)
        strPath = strInstallPath & "\Add-Ons\SCP\"
        If Directory.Exists(strPath) Then
            Directory.Delete(strPath, True)
            Application.DoEvents()
            System.Threading.Thread.Sleep(100)
            Application.DoEvents()
        End If

        ' ARCHICAD用ライブラリフォルダを削除する
        strPath = strInstallPath & "\SCP_Library_" & strARCHICAD & "\"
        If Directory.Exists(strPath) Then
            Directory.Delete(strPath, True)
            Application.DoEvents()
            System.Threading.Thread.Sleep(100)
            Application.DoEvents()
        End If

        ' レジストリキーを解除する
        If strKey <> "" Then
            Dim rk As RegistryKey
            ' Same registry path that installSCP writes to, so the key recorded there is the one
            ' removed here.
            rk = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Uninstall", True)
            If Not (rk Is Nothing) Then
                rk.DeleteSubKeyTree(strKey)
                rk.Close()
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Decides whether this setup is newer than the installed one. Builds are compared as dates
    ''' first, and a strict difference settles it; equal or unparsable builds fall through to the
    ''' version check. If either version lacks exactly three parts, the result is True.
    ''' </summary>
    Private Function checkLuncherUpdate() As Boolean
        Dim strBuild2 As String = strGetIniParameter(strInstallPath & "\Add-Ons\SCP\SCP.ini", "system", "build", "")

        If IsDate(strBuild) And IsDate(strBuild2) Then
            If CDate(strBuild) > CDate(strBuild2) Then
                Return True
            ElseIf CDate(strBuild) < CDate(strBuild2) Then
                Return False
            End If
        End If

        Dim strArr1() As String = Split(strVersion, ".")
        Dim strArr2() As String = Split(strGetIniParameter(strInstallPath & "\Add-Ons\SCP\SCP.ini", "system", "version", ""), ".")

        If strArr1.Length = 3 And strArr2.Length = 3 Then
            ' Each three-part version a.b.c becomes a*1000000+b*1000+c; for example 2.1.5 gives
            ' 2001005 against 2.1.3 giving 2001003, so the setup is newer and True is returned.
            Dim lng1 As Double = Val(strArr1(0)) * 1000000 + Val(strArr1(1)) * 1000 + Val(strArr1(2))
            Dim lng2 As Double = Val(strArr2(0)) * 1000000 + Val(strArr2(1)) * 1000 + Val(strArr2(2))
            If lng1 <= lng2 Then
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns 0 when checkLuncherUpdate finds nothing newer, -1 when the 32-bit msiexec is missing
    ''' or the .gdx is absent after SCP_S runs, and 1 after the packages have run.
    ''' </summary>
    Private Function installLancher() As Integer
        Dim strTemp As String

        If Not checkLuncherUpdate() Then
            Return 0
        End If

        ' Windowsインストーラーのパスを取得する
        If blnNPT Then
            ' The 32-bit msiexec under SysWOW64 is used to run the client package.
            strTemp = Environment.GetFolderPath(Environment.SpecialFolder.Windows) & "\SysWOW64\msiexec.exe"
            If Not File.Exists(strTemp) Then
                MsgBox("「WindowsInstaller」が見つかりません。", MsgBoxStyle.Critical, "Error")
                Return -1
            End If

            ' カレントディレクトリをローカルアプリケーションデータに変更
            Directory.SetCurrentDirectory(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData))

            ' NTPライセンスマネージャーと連携する
            Dim strMSI As String
            Dim strNPTAdmin As String = "C:\Program Files (x86)\SCPLicense\NPTUserLicenseAdminister_GB.exe"
            If File.Exists(strNPTAdmin) Then
                ' An admin tool last written before dayNTP is uninstalled quietly by product code
                ' before the client package is installed.
                If dayNTP > File.GetLastWriteTime(strNPTAdmin) Then
                    System.Diagnostics.Process.Start(strTemp, " /x {E7ED5D1F-D311-425F-B745-DE657FF3FD21} /qn").WaitForExit()

                    System.Threading.Thread.Sleep(100)
                    Application.DoEvents()
                End If
            End If

            strMSI = strAppPath & "\data\NptClient.msi"
            ' The package is stored as .~si and copied to an .msi name for msiexec; True
            ' overwrites a copy left from an earlier run.
            File.Copy(strAppPath & "\data\NptClient.~si", strMSI, True)

            System.Diagnostics.Process.Start(strTemp, " /i """ & strMSI & """ /qn").WaitForExit()
            System.Threading.Thread.Sleep(100)
            Application.DoEvents()
            File.Delete(strMSI)
        End If

        ' SCPパッケージランチャーを実行する
        strTemp = strAppPath & "\data\SCP_L.exe"
        ' Same copy-run-delete pattern as the .msi: WaitForExit keeps the packages sequential, and
        ' each copy is removed only after its process exits.
        File.Copy(strAppPath & "\data\SCP_L.~xe", strTemp, True)
        ' カレントディレクトリをローカルアプリケーションデータに変更
        Directory.SetCurrentDirectory(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData))
        System.Diagnostics.Process.Start(strTemp).WaitForExit()
        System.Threading.Thread.Sleep(100)
        Application.DoEvents()
        File.Delete(strTemp)

        ' SCP共通ファイルのインストール処理を実行する
        Dim strPath1 As String
        strPath1 = strAppPath & "\data\SCP_S.~xe"
        strTemp = strInstallPath & "\SCP_S.exe"
        File.Copy(strPath1, strTemp, True)
        ' カレントディレクトリをARCHICADフォルダに変更
        Directory.SetCurrentDirectory(strInstallPath & "\")
        System.Diagnostics.Process.Start(strTemp).WaitForExit()
        System.Threading.Thread.Sleep(100)
        Application.DoEvents()
        File.Delete(strTemp)

        ' The .gdx is expected to exist once SCP_S has run and serves as the success check;
        ' uninstallSCP removes the same file.
        If Not File.Exists(strInstallPath & "\Add-Ons\GDL\SCPlicense" & strARCHICAD & ".gdx") Then
            Return -1
        End If

        Return 1
    End Function

    ''' <summary>
    ''' Runs installLancher, the add-on package and, when required, SCP_G. It then registers or
    ''' refreshes the uninstall entry in the registry and records the key, version and build in the
    ''' installed SCP.ini.
    ''' </summary>
    Private Function installSCP() As Boolean

        Dim strTemp As String
        Dim strKey As String

        ' SCPパッケージランチャーをインストールおよび起動する
        Dim lngLancher As Integer = installLancher()
        ' Only -1 stops the install; 0 continues with the add-on package but later skips the
        ' version and build update.
        If lngLancher < 0 Then Return False

        ' SCPのARCHICADアドオンをインストールする
        strTemp = strAppPath & "\data\SCP_A.~xe"
        Dim strPath2 As String = strInstallPath & "\Add-Ons\SCP_A.exe"
        File.Copy(strTemp, strPath2, True)
        ' カレントディレクトリをARCHICADアドオンフォルダに変更
        Directory.SetCurrentDirectory(strInstallPath & "\Add-Ons\")
        System.Diagnostics.Process.Start(strPath2).WaitForExit()
        System.Threading.Thread.Sleep(100)
        Application.DoEvents()
        File.Delete(strPath2)

        ' 系列会社の場合スキップ / デバッグの場合はスキップしない
        If Not blnRenvirix Or blnDebug Then
            ' SCP_Gパッケージのインストール処理を実行する
            strTemp = strAppPath & "\data\SCP_G.~xe"
            ' The condition matches the one in Load, so SCP_G runs only when its package was
            ' required to exist.
            strPath2 = strInstallPath & "\SCP_G.exe"
            File.Copy(strTemp, strPath2, True)
            ' カレントディレクトリをARCHICADフォルダに変更
            Directory.SetCurrentDirectory(strInstallPath & "\")
            System.Diagnostics.Process.Start(strPath2).WaitForExit()
            System.Threading.Thread.Sleep(100)
            Application.DoEvents()
            File.Delete(strPath2)
        End If

        ' カレントディレクトリをルートディレクトリに変更
        Directory.SetCurrentDirectory("C:\")

        ' 定義ファイルのパスを設定する
        strTemp = strInstallPath & "\Add-Ons\SCP\SCP.ini"
        ' 登録済みのレジストリキーを取得する
        strKey = strGetIniParameter(strTemp, "system", "key", "")
        ' A key recorded in the installed SCP.ini is reused only if its registry entry still
        ' exists; otherwise a new one is allocated.
        strKey = checkActiveKey(strKey)

        If strKey = "" Then
            Dim intKeyNo As Integer
            Dim strTitle As String
            Dim rlm As RegistryKey

            ' 使用可能なレジストリキーを取得する
            intKeyNo = getFreeKey2X()

            ' コントロールパネルに表示されるタイトルを設定する。
            strTitle = "SCP for ARCHICAD " & strARCHICAD
            ' If the unnumbered key is already taken, getFreeKey2X returns 2 and both the title
            ' and the key get a (2) suffix; number 1 gets no suffix.
            If intKeyNo > 1 Then
                strTitle = strTitle & " (" & intKeyNo.ToString & ")"
            End If
            ' レジストリキーを生成する
            strKey = "SCPforAC" & strARCHICAD
            If intKeyNo > 1 Then
                strKey = strKey & "(" & intKeyNo.ToString & ")"
            End If

            ' コントロールパネルに登録する
            rlm = Registry.LocalMachine.CreateSubKey("SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Uninstall\" & strKey)
            If rlm Is Nothing Then
                Return False
            End If

            rlm.SetValue("DisplayName", strTitle)
            rlm.SetValue("DisplayVersion", strVersion)
            rlm.SetValue("Publisher", "Sample Works")
            rlm.SetValue("InstallLocation", strInstallPath)
            rlm.SetValue("UninstallString", strInstallPath & "\Add-Ons\SCP\uninstall.exe /Remove")
            ' InstallDate is written as yyyyMMdd with invariant formatting, independent of the
            ' machine's locale.
            rlm.SetValue("InstallDate", Now.ToString("yyyyMMdd", System.Globalization.DateTimeFormatInfo.InvariantInfo))
            rlm.SetValue("Build", strBuild)
            rlm.Close()

            ' The chosen key is stored so a later uninstallSCP can find and delete this registry
            ' entry.
            blnWriteIniParameter(strTemp, "System", "ARCHICAD", strARCHICAD)
            blnWriteIniParameter(strTemp, "System", "Version", strVersion)
            blnWriteIniParameter(strTemp, "System", "Build", strBuild)
            blnWriteIniParameter(strTemp, "System", "Key", strKey)
        Else
            ' 使用可能なキーがある場合
            Dim rlm As RegistryKey
            rlm = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Uninstall\" & strKey, True)
            If rlm Is Nothing Then
                Return False
            End If

            ' Version and build are refreshed only when installLancher actually ran the packages,
            ' while Update is stamped on every install.
            If lngLancher > 0 Then
                rlm.SetValue("DisplayVersion", strVersion)
                rlm.SetValue("InstallDate", Now.ToString("yyyyMMdd", System.Globalization.DateTimeFormatInfo.InvariantInfo))
                rlm.SetValue("Build", strBuild)

                blnWriteIniParameter(strTemp, "System", "Version", strVersion)
                blnWriteIniParameter(strTemp, "System", "Build", strBuild)
            End If

            rlm.SetValue("Update", Now.ToString("yyyy/MM/dd HH:mm:ss", System.Globalization.DateTimeFormatInfo.InvariantInfo))
            rlm.Close()
        End If

        ' Runs for both new and existing keys, after the registry step has succeeded.
        writeIniByModuleLevel()

        Return True
    End Function

    ''' <summary>
    ''' Writes this mode's Version, Build and Renvirix marker into the installed SCP.ini and copies
    ''' the strMode section from the setup's SCP.ini across.
    ''' </summary>
    Private Function writeIniByModuleLevel() As Boolean
        Dim strSrc As String = strAppPath & "\data\SCP.ini"
        Dim strDst As String = strInstallPath & "\Add-Ons\SCP\SCP.ini"
        Dim strValue As String

        ' バージョンを記録する
        blnWriteIniParameter(strDst, strMode, "Version", strVersion)
        blnWriteIniParameter(strDst, strMode, "Build", strBuild)
        If blnRenvirix Then
            blnWriteIniParameter(strDst, "System", "Renvirix", "True")
        Else
            blnWriteIniParameter(strDst, "System", "Renvirix", Nothing)
        End If

        ' Empty values are not copied. The target section is the one deleteMyFiles reads, so
        ' numeric items copied here form the file list removed on the next uninstall.
        Dim strItemArray() As String = getSectionItemListIniParameter(strSrc, strMode)

        For i = 0 To strItemArray.Length - 1
            strValue = strGetIniParameter(strSrc, strMode, strItemArray(i), "")
            If strValue <> "" Then
                blnWriteIniParameter(strDst, strMode, strItemArray(i), strValue)
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Probes SCPforAC plus strARCHICAD, then (2), (3) and so on, returning the first number with
    ''' no registry entry; if 1 through 1000 all exist, the loop ends and returns 1001.
    ''' </summary>
    Private Function getFreeKey2X() As Integer
        Dim strKey As String
        Dim intNo As Integer = 1

        Do
            strKey = "SCPforAC" & strARCHICAD
            If intNo > 1 Then strKey = strKey & "(" & intNo.ToString & ")"

            Dim rk As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Uninstall\" & strKey, False)
            If rk Is Nothing Then
                Exit Do
            End If
            rk.Close()
            intNo += 1
        Loop While intNo <= 1000

        Return intNo
    End Function

    ''' <summary>
    ''' Returns strKey only if its uninstall entry exists in the registry, and an empty string for
    ''' an empty key or a missing entry.
    ''' </summary>
    Private Function checkActiveKey(ByVal strKey As String) As String
        If strKey = "" Then
            Return ""
        End If

        Dim rlm As RegistryKey
        rlm = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Uninstall\" & strKey, False)
        If rlm Is Nothing Then
            Return ""
        End If
        rlm.Close()

        Return strKey
    End Function

End Class
