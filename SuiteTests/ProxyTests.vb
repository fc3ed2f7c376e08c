Imports Microsoft.Win32
Imports ProxyRegistry
Imports Xunit

' 009: ProxySettings over HKCU, and the two dialogs' save.
Public Class ProxyTests
    Private ReadOnly settings As New ProxySettings With {.KeyPath = "Software\SuiteTests\" & Guid.NewGuid().ToString("N")}

    <Fact>
    Public Sub SaveThenLoadWithAndWithoutUserName()
        Dim enabled As Boolean, host As String = "", scheme As String = "", excluded As String = "", auto As String = "", detect As Boolean
        Dim user As String = "", pw As String = "", domain As String = "", description As String = ""
        settings.SaveSettings(True, "h", "8080", "x", "a", True, "u", "p", "d", "desc")
        settings.LoadSettings(enabled, host, scheme, excluded, auto, detect, user, pw, domain, description)
        Assert.Equal({"True", "h", "8080", "x", "a", "True", "u", "p", "d", "desc"},
                     {enabled.ToString(), host, scheme, excluded, auto, detect.ToString(), user, pw, domain, description})
        ' The two password values are stored encrypted, not as their text.
        Using raw As RegistryKey = Registry.CurrentUser.OpenSubKey(settings.KeyPath)
            Assert.NotEqual(Text.Encoding.UTF8.GetBytes("a"), Assert.IsType(Of Byte())(raw.GetValue("iu")))
            Assert.NotEqual(Text.Encoding.UTF8.GetBytes("p"), Assert.IsType(Of Byte())(raw.GetValue("ix")))
        End Using
        settings.SaveSettings(False, "h", "8080", "x", "a", False)
        settings.LoadSettings(enabled, host, scheme, excluded, auto, detect, user, pw, domain, description)
        Assert.False(enabled)
        Assert.Null(user)
        Assert.Null(Registry.CurrentUser.OpenSubKey(settings.KeyPath).GetValue("ix"))
    End Sub

    <Fact>
    Public Sub SetModeAndToggle()
        Dim mode As Integer
        For Each pair As Integer() In {New Integer() {0, 2}, New Integer() {1, 2}, New Integer() {2, 1}}
            settings.SetMode(pair(0))
            settings.LoadSettings(False, "", "", "", "", False, "", "", "", "", mode)
            Assert.Equal(pair(1), mode)
        Next
        Assert.True(settings.IsUnset())
        settings.SetToggle(False)
        Assert.False(settings.IsUnset())
        settings.SetToggle(True)
        Assert.True(settings.IsUnset())
    End Sub

    <Fact>
    Public Sub ProxySettingsFormRefusesAnEmptyPort()
        Dim form As New ProxySettingsForm()
        form.ChkProxyUse.Checked = True
        form.TxtAddress.Text = "proxy"
        form.TxtPort.Text = " "
        Dim shown As Task(Of Boolean) = PressEnterOn("ProxySet")
        Assert.False(CallPrivate(form, "ProxyDspCheck"))
        Assert.True(shown.Result)
        form.TxtPort.Text = "80"
        Assert.True(CallPrivate(form, "ProxyDspCheck"))
    End Sub

    <Fact>
    Public Sub Form2SavesAndReloadsBothGroups()
        Registry.CurrentUser.DeleteSubKeyTree(Options.MyHizokuIni, False)
        Dim form As New Form2()
        form.Show()
        form.ChkProxyUse.Checked = True
        form.TxtAddress.Text = "one" : form.TxtPort.Text = "1"
        form.TxtAddress2.Text = "two" : form.TxtPort2.Text = "2" : form.TxtPassword2.Text = "pw2"
        Dim shown As Task(Of Boolean) = PressEnterOn(Escaped("ProxySet " & AppResources.LibVersion()), 1)
        form.BtnSave.PerformClick()
        Assert.True(shown.Result)
        form.Dispose()

        Dim again As New Form2()
        again.Show()
        Assert.Equal({"one", "1", "two", "2", "pw2"}, {again.TxtAddress.Text, again.TxtPort.Text, again.TxtAddress2.Text, again.TxtPort2.Text, again.TxtPassword2.Text})
        Assert.True(again.GrpProxy2.Enabled)
        again.Dispose()
    End Sub

    Private Shared Function Escaped(value As String) As String
        Return System.Text.RegularExpressions.Regex.Escape(value)
    End Function
End Class
