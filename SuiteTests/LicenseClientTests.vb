Imports System.Text
Imports LicenseClient
Imports Xunit

' 010: the licence data, the registry record, LicenseForm as InitializeComponent and Load build it,
' and its get-new-info press.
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

    <Fact>
    Public Sub GetNewInfoShowsTheRefusal()
        Dim form As New LicenseForm()
        form.Show()
        Dim shown As Task(Of Boolean) = PressEnterOn("LicenseForm", 1)
        form.GetNewInfoButton.PerformClick()
        Assert.True(shown.Result)
        Assert.Contains("refused", form.ReturnStatusLabel.Text)
        Assert.Equal(0, form.GetAppGrid.Rows.Count)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub FormIsBuiltWithItsTabsGridsListsAndSplits()
        Using form As New LicenseForm()
            form.Show()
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
