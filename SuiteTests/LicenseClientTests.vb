Imports System.Text
Imports LicenseClient
Imports ServerIfCommon
Imports Xunit

' 010: the licence data, the registry record, LicenseForm as InitializeComponent and Load build it,
' and its licence list, get and return.
Public Class LicenseClientTests

    <Fact>
    Public Sub PackedDatePacksAndChecksRanges()
        Dim day As New LicenseData.PackedDate()
        day.Year = 2024 : day.Month = 3 : day.Day = 15
        Assert.Equal(31118, CInt(day.RawValue))
        Assert.Equal({2024, 3, 15}, {CInt(day.Year), CInt(day.Month), CInt(day.Day)})
        Assert.Throws(Of Exception)(Sub() day.Year = 2009)
        Assert.Throws(Of Exception)(Sub() day.Year = 2138)
        Assert.Throws(Of Exception)(Sub() day.Month = 13)
        Assert.Throws(Of Exception)(Sub() day.Day = 0)
        Assert.Equal(31118, CInt(day.RawValue))
    End Sub

    <Fact>
    Public Sub EncodeLaysOutFixedWidths()
        Dim record As New RegistryRecord("code", "1")
        Dim bytes As Byte() = record.Encode("id", "name", "comment", New Byte() {1, 2})
        Assert.Equal(8 + 20 + 12 + 2, bytes.Length)
        Assert.Equal("id      ", Encoding.ASCII.GetString(bytes, 0, 8))
        Assert.Equal("name".PadRight(20), Encoding.ASCII.GetString(bytes, 8, 20))
        Assert.Equal("comment".PadRight(12), Encoding.ASCII.GetString(bytes, 28, 12))
        Assert.Equal(New Byte() {1, 2}, bytes.Skip(40).ToArray())
        Assert.Equal("12345678", Encoding.ASCII.GetString(record.Encode("123456789", "n", "c", New Byte() {0}), 0, 8))
    End Sub

    <Fact>
    Public Sub VersionAndSearchPathsRoundTrip()
        Dim record As New RegistryRecord("code", "1")
        Dim major, minor As Integer
        record.SetVersionText(0, 3, 14)
        record.GetVersionParts(0, 1, 20, major, minor)
        Assert.Equal({3, 20}, {major, minor})
        Dim ids() As Integer = Nothing
        Assert.False(record.TryGetIds(0, ids))
        record.SetSearchPaths(0, {"4", "5", "60"})
        Assert.True(record.TryGetIds(0, ids))
        Assert.Equal({4, 5, 60}, ids)
    End Sub

    <Fact>
    Public Sub SecretEntrySaveThenLoad()
        Dim path As String = "Software\SuiteTests\" & Guid.NewGuid().ToString("N")
        Dim entry As New RegistryRecord.RegistryKeyEntry.SecretEntry With {.KeyPath = path, .Flag = 7, .Text = "secret text", .Enabled = True}
        entry.Save()
        Assert.NotEqual("secret text", Microsoft.Win32.Registry.CurrentUser.OpenSubKey(path).GetValue(StringTable.EmbeddedString361))
        Dim loaded As New RegistryRecord.RegistryKeyEntry.SecretEntry With {.KeyPath = path}
        loaded.TryLoad()
        Assert.Equal({"7", "secret text", "True"}, {loaded.Flag.ToString(), loaded.Text, loaded.Enabled.ToString()})
    End Sub

    ' New info, get and return against the refusing stand-in each end in its message.
    <Fact>
    Public Sub NewInfoGetAndReturnEndInTheRefusal()
        Dim form As New LicenseForm()
        form.Show()
        Dim shown As Task(Of Boolean) = PressEnterOn(form.Text, 1)
        form.GetNewInfoButton.PerformClick()
        Assert.True(shown.Result)
        Assert.Equal(0, form.GetAppGrid.Rows.Count)
        ' Rows of the test's own, so that a checked row enables get and return.
        Dim session As LicenseSession = CType(GetField(form, "_session"), LicenseSession)
        Dim grids As DataGridView() = {form.GetAppGrid, form.ReturnAppGrid}
        Dim tabs As TabPage() = {form.GetTab, form.ReturnTab}
        Dim buttons As Button() = {form.LicenseGetButton, form.LicenseReturnButton}
        For n As Integer = 0 To 1
            ' get: licence 11, free; return: licence 12, in use
            session.ShowLicenseList(TwoLicences().LicenseInfos, grids(n))
            grids(n).Rows(n).Cells(0).Value = True
            form.MainTabs.SelectedTab = tabs(n)
            shown = PressEnterOn(form.Text, 1)
            buttons(n).PerformClick()
            Assert.True(shown.Result)
        Next
        Dim text As String = CStr(CallPrivate(form, "RequestLicense", New BDLicenseRequest(), New List(Of LicenseData)))
        Assert.Contains("refused", text)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub LicenceListFillsTheGridAndTheCheckEnablesGet()
        Using server As Listener = NewListener()
            Dim form As LicenseForm = ListedForm(server)
            Assert.Equal(2, form.GetAppGrid.Rows.Count)
            Assert.Equal({"SCP", "SCP-R"}, form._appInfos.Select(Function(data) data.Title))
            Assert.Equal({1, 2}, form._appInfos(0).Options.Select(Function(item) CInt(item.OptionID)))
            Assert.Equal({1}, {form.GetAppGrid.Rows(1).Cells(StringTable.EmbeddedString009()).Value})
            form.GetAppGrid.Rows(0).Cells(0).Value = True
            Assert.True(form.LicenseGetButton.Enabled)
            form.GetAppGrid.Rows(0).Cells(0).Value = False
            Assert.False(form.LicenseGetButton.Enabled)
            form.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub GetSendsTheCheckedLicence()
        Using server As Listener = NewListener()
            Dim form As LicenseForm = ListedForm(server)
            form.GetAppGrid.Rows(0).Cells(0).Value = True
            Dim shown As Task(Of Boolean) = PressEnterOn(form.Text, 1)
            form.LicenseGetButton.PerformClick()
            Assert.True(shown.Result)
            Dim request As BDLicenseRequest = BDLicenseRequest.XmlDeserialize(server.Requests("BDLicenseRequest"))
            Assert.Equal({11}, request.LicenseInfos.Select(Function(info) info.LicenseID))
            Assert.Equal(Environment.UserName, request.LoginRequest.UserID)
            form.Dispose()
        End Using
    End Sub

    ' Return sends the checked licence in use with the user and its options; the answer's message
    ' names the application that the server refuses, with the reason.
    <Fact>
    Public Sub ReturnSendsTheLicenceAndTheAnswerNamesTheRefusal()
        Using server As Listener = NewListener()
            Dim form As LicenseForm = ListedForm(server, False)
            form.ReturnAppGrid.Rows(1).Cells(0).Value = True
            Dim shown As Task(Of Boolean) = PressEnterOn(form.Text, 1)
            form.LicenseReturnButton.PerformClick()
            Assert.True(shown.Result)
            Dim request As BDLicenseRequest = BDLicenseRequest.XmlDeserialize(server.Requests("BDLicenseRequest"))
            Dim licence As BDLicenseInfo = request.LicenseInfos.Single()
            Assert.Equal({"12", "7", Environment.UserName, "3"}, {licence.LicenseID.ToString(), licence.UsingLicenseID.ToString(), licence.UserID, licence.Options.Single().OptionID.ToString()})
            Dim apps As New List(Of LicenseData) From {New LicenseData("", "") With {.ApplicationId = 65002, .ApplicationVersion = 20}}
            Dim text As String = CStr(CallPrivate(form, "RequestLicense", request, apps))
            Assert.Contains("SCP-R: no seat", text)
            form.Dispose()
        End Using
    End Sub

    ' On each tab, check-all ticks every row of its grid and so enables get or return; uncheck unticks them all and disables it.
    <Fact>
    Public Sub CheckAllAndUncheckTickEveryRowOfTheirTab()
        Using server As Listener = NewListener()
            For Each getTab As Boolean In {True, False}
                Dim form As LicenseForm = ListedForm(server, getTab)
                Dim grid As DataGridView = If(getTab, form.GetAppGrid, form.ReturnAppGrid)
                Dim button As Button = If(getTab, form.LicenseGetButton, form.LicenseReturnButton)
                Dim checkAll As Button = If(getTab, form.GetAllCheckButton, form.ReturnAllCheckButton)
                Dim uncheck As Button = If(getTab, form.GetUnCheckButton, form.ReturnUnCheckButton)
                checkAll.PerformClick()
                Assert.Equal({True, True}, grid.Rows.Cast(Of DataGridViewRow)().Select(Function(row) CBool(row.Cells(0).Value)))
                Assert.True(button.Enabled)
                uncheck.PerformClick()
                Assert.Equal({False, False}, grid.Rows.Cast(Of DataGridViewRow)().Select(Function(row) CBool(row.Cells(0).Value)))
                Assert.False(button.Enabled)
                form.Dispose()
            Next
        End Using
    End Sub

    ' The form, its licence list from the listener on the tab of get (or of return).
    Private Shared Function ListedForm(server As Listener, Optional getTab As Boolean = True) As LicenseForm
        Dim form As New LicenseForm()
        form.Show()
        ClientDll_GB.j.ri.ServerUrl1 = server.Url
        ClientDll_GB.j.ri.ServerUrl2 = server.Url
        If getTab Then
            form.GetNewInfoButton.PerformClick()
        Else
            form.MainTabs.SelectedTab = form.ReturnTab
            form.ReturnNewInfoButton.PerformClick()
        End If
        Return form
    End Function

    ' Licence 11 of SCP (options 1, 2, 2) and licence 12 of SCP-R, in use (option 3).
    Private Shared Function TwoLicences() As BDLicenseResponse
        Dim response As New BDLicenseResponse()
        response.LoginResponse.Status = True
        Dim scp As New BDLicenseInfo With {.LicenseID = 11, .ApplicationID = 65001, .ApplicationName = "SCP", .ApplicationVersion = 20}
        scp.Options.AddRange({New [Option] With {.OptionID = 1}, New [Option] With {.OptionID = 2}, New [Option] With {.OptionID = 2}})
        Dim scpR As New BDLicenseInfo With {.LicenseID = 12, .ApplicationID = 65002, .ApplicationName = "SCP-R", .ApplicationVersion = 20, .UsingLicenseID = 7}
        scpR.Options.Add(New [Option] With {.OptionID = 3})
        response.LicenseInfos.AddRange({scp, scpR})
        Return response
    End Function

    ' The test's own server: BDLicenseInfo answers TwoLicences, BDLicenseRequest grants SCP and
    ' refuses SCP-R.
    Private Shared Function NewListener() As Listener
        Dim codes As New BDLicenseResponse()
        codes.LoginResponse.Status = True
        codes.LicenseCodes.Add(New LicenseCode With {.ApplicationID = 65001, .ApplicationVersion = 20, .Status = True})
        codes.LicenseCodes.Add(New LicenseCode With {.ApplicationID = 65002, .ApplicationVersion = 20, .ServerMsg = "no seat"})
        Return New Listener(Function(name) If(name = "BDLicenseInfo", TwoLicences(), codes).XmlSerialize())
    End Function

    <Fact>
    Public Sub FormIsBuiltWithItsTabsGridsListsAndSplits()
        Using form As New LicenseForm()
            Assert.False(form.IsLoaded)
            form.Show()
            Assert.True(form.IsLoaded)
            Assert.Equal(New TabPage() {form.GetTab, form.ReturnTab}, form.MainTabs.TabPages.Cast(Of TabPage)().ToArray())
            ' Every control of the form is placed on it, and on each tab no two shown controls overlap.
            Dim controls As IEnumerable(Of Control) = GetType(LicenseForm).GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.DeclaredOnly) _
                .Select(Function(field) TryCast(field.GetValue(form), Control)).Where(Function(ctl) ctl IsNot Nothing)
            Assert.Equal(45, controls.Count())
            Assert.All(controls, Sub(ctl) Assert.Same(form, ctl.FindForm()))
            For Each page As TabPage In form.MainTabs.TabPages
                form.MainTabs.SelectedTab = page
                AssertNoOverlap(form)
            Next
            Assert.Same(form.ReturnListGroup, form.ReturnAppGrid.Parent)
            Assert.Same(form.ReturnAppInfoSplit.Panel1, form.ReturnLicenseList.Parent)
            Assert.Same(form.ReturnInfoHostPanel, form.ReturnInfoBrowser.Parent)
            ' The grids as ConfigureGridColumns makes them, the two licence lists, the four splitters.
            For Each grid As DataGridView In {form.GetAppGrid, form.AppDetailsGrid, form.ReturnAppGrid}
                Assert.Equal(8, grid.Columns.Count)
                Assert.IsType(Of DataGridViewCheckBoxColumn)(grid.Columns(0))
                Assert.False(grid.Columns(7).Visible)
            Next
            For Each list As ListView In {form.GetLicenseInfoList, form.ReturnLicenseList}
                Assert.Equal({"ColumnHeaderA", "ColumnHeaderB", "ColumnHeaderC"}, list.Columns.Cast(Of ColumnHeader)().Select(Function(column) column.Text))
                Assert.Equal(View.Details, list.View)
            Next
            Assert.Equal({200, 200, 250, 250}, {form.MainGetSplit.SplitterDistance, form.MainReturnSplit.SplitterDistance,
                                                form.GetAppInfoSplit.SplitterDistance, form.ReturnAppInfoSplit.SplitterDistance})
            Assert.False(form.LicenseGetButton.Enabled OrElse form.LicenseReturnButton.Enabled)
        End Using
    End Sub

    Private Sub AssertNoOverlap(parent As Control)
        Dim shown As Control() = parent.Controls.Cast(Of Control)().Where(Function(ctl) ctl.Visible).ToArray()
        For i As Integer = 0 To shown.Length - 1
            For k As Integer = i + 1 To shown.Length - 1
                Assert.False(shown(i).Bounds.IntersectsWith(shown(k).Bounds), shown(i).Name & " overlaps " & shown(k).Name)
            Next
            If TypeOf shown(i) Is Panel OrElse TypeOf shown(i) Is GroupBox OrElse TypeOf shown(i) Is SplitContainer OrElse TypeOf shown(i) Is TabControl Then AssertNoOverlap(shown(i))
        Next
    End Sub
End Class
