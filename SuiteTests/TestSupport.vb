Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Microsoft.Win32

' What the tests share: made folders, the built programs, private members and message boxes.
Module TestSupport
    Public ReadOnly BinPath As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ".."))
    Public Const UninstallKey As String = "SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Uninstall\"

    Public Function NewFolder() As String
        Dim strPath As String = Path.Combine(Path.GetTempPath(), "suite-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strPath)
        Return strPath
    End Function

    ' Copies the built programs of the named bin folders into folder.
    Public Sub CopyPrograms(folder As String, ParamArray names As String())
        For Each name As String In names
            For Each strFile As String In Directory.GetFiles(Path.Combine(BinPath, name))
                File.Copy(strFile, Path.Combine(folder, Path.GetFileName(strFile)), True)
            Next
        Next
    End Sub

    ' A package: a small program that runs the given shell lines in its current folder.
    Public Sub MakePackage(strFile As String, script As String)
        Directory.CreateDirectory(Path.GetDirectoryName(strFile))
        File.WriteAllText(strFile, "#!/bin/sh" & vbLf & script & vbLf)
        Process.Start("chmod", "+x """ & strFile & """").WaitForExit()
    End Sub

    ' Runs a program as a user would and returns its exit code.
    Public Function Run(exe As String, Optional args As String = "") As Integer
        Dim si As New ProcessStartInfo(exe, args)
        si.UseShellExecute = False
        si.WorkingDirectory = Path.GetDirectoryName(exe)
        Using prc As Process = Process.Start(si)
            If Not prc.WaitForExit(120000) Then prc.Kill()
            Return prc.ExitCode
        End Using
    End Function

    ' Presses Enter on the message box titled title once it shows, skipping the first skip windows
    ' of that title that are already open; True when one showed.
    Public Function PressEnterOn(title As String, Optional skip As Integer = 0) As Task(Of Boolean)
        Return Task.Run(Function()
                            Dim pressed As String = ""
                            For attempt As Integer = 1 To 600
                                Dim found As String() = VisibleWindows(title)
                                If pressed <> "" AndAlso Not found.Contains(pressed) Then Return True
                                If found.Length > skip Then
                                    pressed = found(found.Length - 1)
                                    Xdotool("windowfocus " & pressed & " key Return")
                                End If
                                Threading.Thread.Sleep(200)
                            Next
                            Return False
                        End Function)
    End Function

    ' The X windows titled title that are shown.
    Public Function VisibleWindows(title As String) As String()
        Return Xdotool("search --onlyvisible --name ""^" & title & "$""").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    Private Function Xdotool(args As String) As String
        Dim si As New ProcessStartInfo("xdotool", args)
        si.UseShellExecute = False
        si.RedirectStandardOutput = True
        si.RedirectStandardError = True
        Using prc As Process = Process.Start(si)
            Dim text As String = prc.StandardOutput.ReadToEnd()
            prc.WaitForExit()
            Return text
        End Using
    End Function

    Public Function CallPrivate(target As Object, name As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).Invoke(target, args)
    End Function

    Public Function GetField(target As Object, name As String) As Object
        Return target.GetType().GetField(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(target)
    End Function

    Public Sub SetField(target As Object, name As String, value As Object)
        target.GetType().GetField(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(target, value)
    End Sub

    Public Function UninstallEntry(key As String) As RegistryKey
        Return Registry.LocalMachine.OpenSubKey(UninstallKey & key)
    End Function
End Module

' A licence server of the test's own on 127.0.0.1: it keeps the request XML of each call, by the
' call's name, and answers it with Answer(call name).
Public Class Listener
    Implements IDisposable
    Public ReadOnly Url As String
    Public ReadOnly Requests As New Concurrent.ConcurrentDictionary(Of String, String)
    Public Answer As Func(Of String, String)
    Private ReadOnly http As New HttpListener()

    Public Sub New(answer As Func(Of String, String))
        Me.Answer = answer
        Dim tcp As New TcpListener(IPAddress.Loopback, 0)
        tcp.Start()
        Url = "http://127.0.0.1:" & CType(tcp.LocalEndpoint, IPEndPoint).Port & "/"
        tcp.Stop()
        http.Prefixes.Add(Url)
        http.Start()
        Task.Run(AddressOf Serve)
    End Sub

    Private Sub Serve()
        Dim soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/", ns As XNamespace = "http://tempuri.org/"
        Do
            Dim context As HttpListenerContext
            Try
                context = http.GetContext()
            Catch ex As Exception
                Return
            End Try
            Dim body As String = ""
            If context.Request.HttpMethod = "POST" Then
                Dim operation As XElement = XDocument.Load(context.Request.InputStream).Root.Elements().Last().Elements().First()
                Dim name As String = operation.Name.LocalName
                Requests(name) = operation.Value
                body = New XDocument(New XElement(soap + "Envelope", New XElement(soap + "Body",
                           New XElement(ns + (name & "Response"), New XElement(ns + (name & "Result"), Answer(name)))))).ToString()
                context.Response.ContentType = "text/xml; charset=utf-8"
            End If
            Dim data As Byte() = Text.Encoding.UTF8.GetBytes(body)
            context.Response.OutputStream.Write(data, 0, data.Length)
            context.Response.Close()
        Loop
    End Sub

    ' The session's connection goes back to the settings' servers.
    Public Sub Dispose() Implements IDisposable.Dispose
        http.Close()
        ClientDll_GB.j.ri = Nothing
    End Sub
End Class
