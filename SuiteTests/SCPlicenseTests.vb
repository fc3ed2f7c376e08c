Imports System.IO
Imports Xunit

' 003: frmMain's rules, reached through its private members while the form is loaded.
Public Class SCPlicenseTests
    Private ReadOnly form As New SCPlicense.frmMain()

    Public Sub New()
        CallPrivate(form, "frmMain_Load", form, EventArgs.Empty)
    End Sub

    Private Sub SetLicense(n As Integer, request As Integer, rank As Integer)
        Dim list As Array = CType(GetField(form, "lstLicense"), Array)
        Dim item As ValueType = CType(list.GetValue(n), ValueType)
        item.GetType().GetField("lngRequest").SetValue(item, request)
        item.GetType().GetField("lngOptionRank").SetValue(item, rank)
        list.SetValue(item, n)
    End Sub

    <Fact>
    Public Sub FormatDateJPModes()
        Dim day As New DateTime(2024, 3, 5, 7, 8, 9)
        Assert.Equal("2024/03/05 07:08:09", form.FormatDateJP(day))
        Assert.Equal("20240305070809", form.FormatDateJP(day, False))
        Assert.Equal("2024/03/05 07:08", form.FormatDateJP(day, True, 1))
        Assert.Equal("03/05 07:08", form.FormatDateJP(day, True, 2))
        Assert.Equal("2024/03/05", form.FormatDateJP(day, True, -1))
    End Sub

    <Fact>
    Public Sub MakeLicenseKeyRules()
        Assert.Equal("0000000000", CallPrivate(form, "makeLicenseKey", 1))
        SetLicense(1, 20, 25)
        Dim before As String = form.FormatDateJP(Now, False)
        Dim key As String = CStr(CallPrivate(form, "makeLicenseKey", 1))
        Dim digits As String = Mid(before, 5, 8) & "25"
        Dim expected As String = String.Concat(digits.Select(Function(c) (9 - Val(c)).ToString()).OrderBy(Function(c) c))
        If form.FormatDateJP(Now, False).Substring(0, 12) = before.Substring(0, 12) Then
            Assert.Equal(expected, String.Concat(key.OrderBy(Function(c) c)))
        End If
        Assert.Equal(10, key.Length)
    End Sub

    <Fact>
    Public Sub UserInfoRoundTrip()
        CallPrivate(form, "saveUserInfo", "user01", "secret!")
        Dim args As Object() = {"", ""}
        form.GetType().GetMethod("readUserInfo", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(form, args)
        Assert.Equal("user01", args(0))
        Assert.Equal("secret!", args(1))
    End Sub

    <Fact>
    Public Sub GetWindowHandleChecksTheRequestFile()
        Dim folder As String = NewFolder()
        SetField(form, "strAppPath", folder)
        Dim strFile As String = Path.Combine(folder, "hwnd.txt")
        Dim window As New Form With {.Text = "SCP"}
        Dim other As New Form With {.Text = "other"}
        window.Show() : other.Show()
        Application.DoEvents()
        Dim hwnd As String = Hex(window.Handle.ToInt64())

        Assert.Equal(-5, CallPrivate(form, "getWindowHandle"))
        For Each fault As KeyValuePair(Of String, Integer) In {New KeyValuePair(Of String, Integer)("1", -4),
                                                                New KeyValuePair(Of String, Integer)(hwnd & ",20,20,20,20", -4),
                                                                New KeyValuePair(Of String, Integer)("zz,20", -3),
                                                                New KeyValuePair(Of String, Integer)(Hex(other.Handle.ToInt64()) & ",20", -3),
                                                                New KeyValuePair(Of String, Integer)(hwnd & ",19,100", -2)}
            File.WriteAllText(strFile, fault.Key)
            Assert.Equal(fault.Value, CallPrivate(form, "getWindowHandle"))
            Assert.False(File.Exists(strFile))
        Next
        File.WriteAllText(strFile, hwnd & ",20,0,30")
        Assert.Equal(0, CallPrivate(form, "getWindowHandle"))
        Assert.Equal(window.Handle.ToInt64().ToString(), GetField(form, "strNewHandle"))
        Assert.Equal(-6, CallPrivate(form, "getWindowHandle"))
        window.Close() : other.Close()
    End Sub

    ' startNext takes a second window's request on the form's own thread, where the label changes.
    <Fact>
    Public Sub StartNextTakesTheRequestOnTheFormsThread()
        Dim folder As String = NewFolder()
        SetField(form, "strAppPath", folder)
        Dim window As New Form With {.Text = "SCP"}
        window.Show()
        Application.DoEvents()
        File.WriteAllText(Path.Combine(folder, "hwnd.txt"), Hex(window.Handle.ToInt64()) & ",20")
        form.lblMessage.Text = "waiting"
        Dim threads As New List(Of Integer)
        AddHandler form.lblMessage.TextChanged, Sub() threads.Add(Threading.Thread.CurrentThread.ManagedThreadId)
        Assert.NotEqual(IntPtr.Zero, form.Handle)
        form.startNext()
        For attempt As Integer = 1 To 50
            Application.DoEvents()
            If CStr(GetField(form, "strNewHandle")) = "" Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal({Threading.Thread.CurrentThread.ManagedThreadId}, threads)
        Dim requestors As Collection = CType(CType(GetField(form, "lstWindowHandle"), Array).GetValue(0), Collection)
        Assert.True(requestors.Contains(window.Handle.ToInt64().ToString()))
        window.Close()
    End Sub

    <Fact>
    Public Sub GetLicenseShowsTheRefusal()
        SetField(form, "strID", "user")
        SetField(form, "strPW", "pw")
        SetLicense(0, 20, 0)
        Dim shown As Task(Of Boolean) = PressEnterOn("Error\[-1\]")
        Assert.Equal(-3, CallPrivate(form, "getLicense", 0))
        Assert.True(shown.Result)
    End Sub
    ' A second start while the first runs ends at once; the first's startNext takes its request.
    ' The first's own request is settled first (logon left empty: "login stopped" is open), as
    ' startNext waits while a request is pending. Both runs get the test's HOME, so their own HKCU.
    <Fact>
    Public Sub SecondStartHandsItsRequestToTheFirst()
        Dim home As String = NewFolder()
        Dim request As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ArchiCAD", "SCP", "hwnd.txt")
        Dim started As New List(Of Process)
        Dim start = Function(exe As String, args As String) As Process
                        Dim si As New ProcessStartInfo(Path.Combine(BinPath, exe), args) With {.UseShellExecute = False}
                        si.EnvironmentVariables("HOME") = home
                        started.Add(Process.Start(si))
                        Return started.Last()
                    End Function
        Dim waitFor = Function(done As Func(Of Boolean)) As Boolean
                          For attempt As Integer = 1 To 100
                              If done() Then Return True
                              Threading.Thread.Sleep(100)
                          Next
                          Return False
                      End Function
        Dim shown = Function(title As String) VisibleWindows(title).Length
        Dim host = Sub()
                       start("Archicad/Archicad", """" & Path.Combine(BinPath, "Archicad", "Archicad.exe") & """ 20")
                       Assert.True(waitFor(Function() File.Exists(request)))
                   End Sub
        Try
            File.Delete(request)
            host()
            Dim first As Process = start("SCPlicense/SCPlicense.exe", "")
            Assert.True(PressEnterOn("SCPlicense Logon").Result)
            Assert.True(waitFor(Function() shown("Error") = 1))

            host()
            Dim second As Process = start("SCPlicense/SCPlicense.exe", "")
            Assert.True(second.WaitForExit(10000))
            Assert.Equal(0, second.ExitCode)
            Assert.True(waitFor(Function() Not File.Exists(request)))
            Threading.Thread.Sleep(1000)
            Assert.Equal(1, shown("Error"))
            Assert.Equal(0, shown("SCPlicense Logon"))

            Assert.True(PressEnterOn("Error").Result)
            Assert.True(first.WaitForExit(30000))
        Finally
            For Each prc As Process In started
                If Not prc.HasExited Then prc.Kill()
                prc.WaitForExit()
            Next
            File.Delete(request)
        End Try
    End Sub
End Class
