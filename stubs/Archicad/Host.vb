' STAND-IN for the CAD host (not the real program): a process named Archicad whose add-on window
' is titled "SCP". Once shown it writes <CommonApplicationData>\ArchiCAD\SCP\hwnd.txt as
' "<hex window handle>,<request>[,<request>[,<request>]]", as the add-on does to ask SCPlicense
' for licences. Start: mono Archicad.exe [request ...]   (requests 20-99; 20 when none is given)
Imports System.IO

Public Class Host
    Inherits Form

    Public Sub New()
        Me.Text = "SCP"
        Me.ClientSize = New Size(240, 60)
        Me.Controls.Add(New Label With {.Text = "CAD host stand-in", .Dock = DockStyle.Fill})
    End Sub

    Private Sub Host_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim lstRequest() As String = Environment.GetCommandLineArgs().Skip(1).ToArray()
        If lstRequest.Length = 0 Then lstRequest = {"20"}
        Dim strPath As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\ArchiCAD\SCP"
        Directory.CreateDirectory(strPath)
        File.WriteAllText(strPath & "\hwnd.txt", Hex(Me.Handle.ToInt64()) & "," & Join(lstRequest, ","))
    End Sub

    Public Shared Sub Main()
        Application.Run(New Host())
    End Sub
End Class
