Imports System.IO

Module basShortCut
    ''' <summary>
    ''' Makes a shortcut to strExePath with strSwitch as its arguments in the folder that strType
    ''' names (program, desktop or startup). Returns the shortcut's path, or "" when none was made.
    ''' </summary>
    Public Function strMakeShortCut(strExePath As String, strSwitch As String, strName As String, strIconPath As String, lngIconNumber As Integer, strType As String) As String
        If Not File.Exists(strExePath) Then Return ""
        Dim strFolder As String
        Select Case LCase(strType)
            Case "program" : strFolder = "Programs"
            Case "desktop" : strFolder = "Desktop"
            Case "startup" : strFolder = "Startup"
            Case Else : Return ""
        End Select

        Dim objWshShell As Object = CreateObject("WScript.Shell")
        Dim strPath As String = objWshShell.SpecialFolders(strFolder) & "\" & strName & ".lnk"
        Dim objShortCut As Object = objWshShell.CreateShortcut(strPath)
        objShortCut.TargetPath = objWshShell.ExpandEnvironmentStrings(strExePath)
        objShortCut.Arguments = strSwitch
        objShortCut.IconLocation = objWshShell.ExpandEnvironmentStrings(strIconPath & ", " & lngIconNumber.ToString())
        objShortCut.WindowStyle = 4
        objShortCut.Save()
        Return strPath
    End Function
End Module
