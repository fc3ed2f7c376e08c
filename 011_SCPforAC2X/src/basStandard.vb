Imports System.IO
Imports System.Security.AccessControl
Imports System.Runtime.InteropServices

Module basStandard
    Private Declare Function GetScrollRange Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal nBar As Integer, ByRef lpMinPos As Integer, ByRef lpMaxPos As Integer) As Boolean
    Private Declare Function GetScrollPos Lib "user32.dll" (ByVal hWnd As Integer, ByVal nBar As Integer) As Integer
    Private Const SBS_HORZ As Integer = 0
    Private Const SBS_VERT As Integer = 1
    Private Declare Function OpenProcess Lib "KERNEL32.DLL" (ByVal dwDesiredAccess As Integer, ByVal bInheritHandle As Integer, ByVal dwProcessId As Integer) As Integer
    Private Declare Function CloseHandle Lib "KERNEL32.DLL" (ByVal hObject As Integer) As Integer
    Private Declare Function TerminateProcess Lib "KERNEL32.DLL" (ByVal hProcess As Integer, ByVal uExitCode As Integer) As Integer
    Private Declare Function WritePrivateProfileString Lib "KERNEL32.DLL" Alias "WritePrivateProfileStringA" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    Private Declare Function GetPrivateProfileString Lib "KERNEL32.DLL" Alias "GetPrivateProfileStringA" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Private Declare Function WritePrivateProfileStringLP Lib "KERNEL32.DLL" Alias "WritePrivateProfileStringA" (<MarshalAs(UnmanagedType.LPStr)> ByVal lpAppName As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpKeyName As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpString As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpFileName As String) As Integer
    Private Declare Function GetPrivateProfileSectionNames Lib "KERNEL32.DLL" Alias "GetPrivateProfileSectionNamesA" (ByVal lpszReturnBuffer As Byte(), ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Private Declare Function GetPrivateProfileSection Lib "KERNEL32.DLL" Alias "GetPrivateProfileSectionA" (ByVal lpAppName As String, ByVal lpReturnedString As Byte(), ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Private Const SYNCHRONIZE As Integer = 1048576
    Private Const PROCESS_TERMINATE As Integer = 1

    Public Function strGetIniParameter(Filename As String, ApName As String, KeyName As String, Optional Defaults As String = "") As String
        Dim sTmp As String
        sTmp = Space(1024)
        GetPrivateProfileString(ApName, KeyName, Defaults, sTmp, Len(sTmp), Filename)
        strGetIniParameter = Left(sTmp, InStr(sTmp, vbNullChar) - 1)
    End Function
    Public Function blnWriteIniParameter(Filename As String, ApName As String, KeyName As String, Param As String) As Boolean
        ' Nothing (delete the section or the key) goes through the LPStr form: Mono's marshalling
        ' of Declare strings fails on Nothing.
        If KeyName Is Nothing Or Param Is Nothing Then Return CBool(WritePrivateProfileStringLP(ApName, KeyName, Param, Filename))
        blnWriteIniParameter = CBool(WritePrivateProfileString(ApName, KeyName, Param, Filename))
    End Function
    Public Function getSectionListIniParameter(Filename As String) As String()
        Dim byBuf(32767) As Byte
        Dim lngLen As Integer = GetPrivateProfileSectionNames(byBuf, byBuf.Length, Filename)
        getSectionListIniParameter = splitNullList(byBuf, lngLen)
    End Function
    Public Function getSectionItemListIniParameter(Filename As String, ApName As String) As String()
        Dim byBuf(32767) As Byte
        Dim lngLen As Integer = GetPrivateProfileSection(ApName, byBuf, byBuf.Length, Filename)
        Dim strItems() As String = splitNullList(byBuf, lngLen)
        ' Each line is "key=value"; only the key is listed.
        For i As Integer = 0 To UBound(strItems)
            strItems(i) = Split(strItems(i), "=")(0)
        Next
        getSectionItemListIniParameter = strItems
    End Function
    Private Function splitNullList(byBuf As Byte(), lngLen As Integer) As String()
        Dim strTmp As String = System.Text.Encoding.Default.GetString(byBuf, 0, Math.Max(lngLen, 0))
        splitNullList = strTmp.Split(New Char() {vbNullChar}, StringSplitOptions.RemoveEmptyEntries)
    End Function
    Public Function getScrollPosition(hWnd As IntPtr) As Integer
        getScrollPosition = GetScrollPos(hWnd, SBS_VERT)
    End Function
    Public Function IsScrollBarEnd(ByVal hWnd As IntPtr, ByVal iLcount As Integer) As Boolean
        Dim ulScrollMin As Integer = 0
        Dim ulScrollMax As Integer = 0

        If GetScrollRange(hWnd, SBS_VERT, ulScrollMin, ulScrollMax) = False Then
            IsScrollBarEnd = True
        Else
            If GetScrollPos(hWnd, SBS_VERT) + iLcount - 1 >= ulScrollMax Then
                IsScrollBarEnd = True
            Else
                IsScrollBarEnd = False
            End If
        End If
    End Function
    Public Function checkExeByNameCAD(strName As String) As Boolean
        If Process.GetProcessesByName(strName).Length = 0 Then
            checkExeByNameCAD = False
        Else
            checkExeByNameCAD = True
        End If
    End Function
    Public Function copyNewFile(strFrom As String, strTo As String) As Boolean
        Try
            If File.Exists(strFrom) = False Then
                copyNewFile = False
                Exit Function
            End If

            If File.Exists(strTo) = True Then
                If File.GetLastWriteTime(strFrom) <= File.GetLastWriteTime(strTo) Then
                    copyNewFile = False
                    Exit Function
                Else
                    'Del old file.
                    File.Delete(strTo)
                End If
            End If

            File.Copy(strFrom, strTo, True)
        Catch ex As Exception
            copyNewFile = False
            Exit Function
        End Try

        copyNewFile = True
    End Function
    Public Sub CopyDirectory(sourceDirName As String, destDirName As String)
        ' If the destination directory doesn't exist, create it.
        If Not Directory.Exists(destDirName) Then
            Directory.CreateDirectory(destDirName)
        End If

        Dim strTmpDestDirName As String = destDirName
        ' If the path does not end with the DirectorySeparatorChar
        ' character, append the character.
        If strTmpDestDirName(strTmpDestDirName.Length - 1) <> Path.DirectorySeparatorChar Then
            strTmpDestDirName += Path.DirectorySeparatorChar
        End If

        ' Call File.Copy to copy each file in the specified directory
        ' replacing any file of the same name.
        Dim strFile As String
        For Each strFile In Directory.GetFiles(sourceDirName)
            File.Copy(strFile, strTmpDestDirName + Path.GetFileName(strFile), True)
        Next strFile

        ' Recursively call CopyDirectory to ensure that any
        ' sub-directories are also copied.
        Dim strDirName As String
        For Each strDirName In Directory.GetDirectories(sourceDirName)
            CopyDirectory(strDirName, strTmpDestDirName + Path.GetFileName(strDirName))
        Next strDirName
    End Sub

    Public Function downFolderAcLevel(strPath As String) As Boolean
        If Directory.Exists(strPath) = False Then
            downFolderAcLevel = True
            Exit Function
        End If
        '解除写保护属性
        releaseFolderWriteProtect(strPath)

        Dim dirInfo As DirectoryInfo = New DirectoryInfo(strPath)
        ' 设置为非只读属性，使得     不受 FileAttributes 影响
        dirInfo.Attributes = dirInfo.Attributes And Not FileAttributes.ReadOnly

        Try
            ' 得到该文件目录的访问规则
            Dim fileSecurity As DirectorySecurity = dirInfo.GetAccessControl()
            ' 设置修改权限
            Dim rule As FileSystemAccessRule = New FileSystemAccessRule(
                "Users",
                FileSystemRights.Modify,
                InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit,
                PropagationFlags.None,
                AccessControlType.Allow
            )
            fileSecurity.AddAccessRule(rule)
            ' 设置该文件目录的新访问规则
            dirInfo.SetAccessControl(fileSecurity)

            System.Windows.Forms.Application.DoEvents()

            downFolderAcLevel = True
        Catch ex As Exception
            downFolderAcLevel = False
        End Try
    End Function

    Public Function downFileAcLevel(strPath As String) As Boolean
        If File.Exists(strPath) = False Then
            downFileAcLevel = True
            Exit Function
        End If
        Dim fileInfo As FileInfo = New FileInfo(strPath)
        fileInfo.Attributes = fileInfo.Attributes And Not FileAttributes.ReadOnly

        Try
            Dim fileSecurity As FileSecurity = fileInfo.GetAccessControl()
            fileSecurity.AddAccessRule(New FileSystemAccessRule("Users", FileSystemRights.Modify, AccessControlType.Allow))
            fileInfo.SetAccessControl(fileSecurity)

            System.Windows.Forms.Application.DoEvents()

            downFileAcLevel = True
        Catch ex As Exception
            downFileAcLevel = False
        End Try
    End Function

    Private Function releaseFolderWriteProtect(strPath As String) As Boolean
        '解除写保护属性
        If Directory.Exists(strPath) = False Then
            releaseFolderWriteProtect = True
            Exit Function
        End If
        Dim attr As FileAttributes = File.GetAttributes(strPath)
        Try
            attr = attr And (Not FileAttributes.ReadOnly)
            File.SetAttributes(strPath, attr)
            System.Windows.Forms.Application.DoEvents()
            releaseFolderWriteProtect = True
        Catch ex As Exception
            releaseFolderWriteProtect = False
        End Try

    End Function
End Module
