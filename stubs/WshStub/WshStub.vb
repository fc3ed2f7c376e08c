' STAND-IN for the Windows Script Host COM objects WScript.Shell and Scripting.FileSystemObject,
' which are not on this machine. CreateObject finds these classes by their ProgId attributes.
' Only the members that 004 and 007 call are here; they do the real work on this machine.
Imports System.IO
Imports System.Runtime.InteropServices

<ProgId("WScript.Shell")>
Public Class WshShell
    ''' <summary>The folder of a special folder name such as Desktop, Programs or Startup.</summary>
    Public ReadOnly Property SpecialFolders(ByVal name As String) As String
        Get
            Dim folder As Environment.SpecialFolder
            Dim strPath As String = ""
            If [Enum].TryParse(name, True, folder) Then strPath = Environment.GetFolderPath(folder)
            If strPath = "" Then strPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), name)
            Directory.CreateDirectory(strPath)
            Return strPath
        End Get
    End Property

    Public Function CreateShortcut(ByVal strPath As String) As WshShortcut
        Return New WshShortcut(strPath)
    End Function

    Public Function ExpandEnvironmentStrings(ByVal strText As String) As String
        Return Environment.ExpandEnvironmentVariables(strText)
    End Function
End Class

''' <summary>A shortcut; Save writes it as a text file of its settings.</summary>
Public Class WshShortcut
    Public ReadOnly FullName As String
    Public TargetPath As String = ""
    Public Arguments As String = ""
    Public IconLocation As String = ""
    Public WindowStyle As Integer = 1

    Friend Sub New(ByVal strPath As String)
        FullName = strPath
    End Sub

    Public Sub Save()
        File.WriteAllLines(FullName.Replace("\", "/"), New String() {"TargetPath=" & TargetPath, "Arguments=" & Arguments,
                                                  "IconLocation=" & IconLocation, "WindowStyle=" & WindowStyle.ToString()})
    End Sub
End Class

<ProgId("Scripting.FileSystemObject")>
Public Class FileSystemObject
    Public Function FolderExists(ByVal strPath As String) As Boolean
        Return Directory.Exists(strPath)
    End Function
End Class
